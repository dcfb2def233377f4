Partial Class Lend_HisTory

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '按学号查询该读者的借阅历史
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("输入的学号选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' History rows carry the internal SID, so the join turns the typed student number into
        ' that SID; a book not yet returned has a null ReturnDate, which FillListView shows as an
        ' empty cell.
        Dim cmd As New SqlCommand("select h.BookID,h.BookName,h.LendDate,h.ReturnDate from Book_HisTory h,Students s where h.SID=s.SID and s.Sno=@Sno", mycon)
        cmd.Parameters.AddWithValue("@Sno", Me.TextBox1.Text)
        FillListView(Me.ListView1, cmd, "没有该学号的借阅记录!")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
