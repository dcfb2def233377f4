Partial Class Reader_Select

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '按学号或姓名查询读者
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("学号或姓名选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' One box serves both searches: the text must equal a student number or occur anywhere in
        ' a name, so "12" finds student number 12 and also any name containing 12.
        Dim cmd As New SqlCommand("select Sno,Name,RemainNumber from Students where Sno=@Sno or Name like @Name", mycon)
        cmd.Parameters.AddWithValue("@Sno", Me.TextBox1.Text)
        cmd.Parameters.AddWithValue("@Name", "%" & Me.TextBox1.Text & "%")
        FillListView(Me.ListView1, cmd, "没有找到该读者!")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
