Partial Class Book_Select

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '按书籍名称查询书籍
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("书籍名称选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' ID is selected first because FillListView puts the first column in the item text and the
        ' rest in its subitems.
        Dim cmd As New SqlCommand("select ID,Name,Anchor,Publisher,Price,PublishDate from Book where Name like @Name", mycon)
        ' The typed text is wrapped in % so it matches anywhere in the name; a % or _ that the
        ' user types also acts as a wildcard.
        cmd.Parameters.AddWithValue("@Name", "%" & Me.TextBox1.Text & "%")
        FillListView(Me.ListView1, cmd, "没有找到该书籍!")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
