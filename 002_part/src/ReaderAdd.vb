Partial Class ReaderAdd

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '清空数据模块
    Private Sub ClearData()
        Me.TextBox1.Text = ""
        Me.TextBox2.Text = ""
        Me.TextBox3.Text = ""
    End Sub

    '数据检查模块
    Private Function CheckData() As Boolean
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("学号选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Me.TextBox2.Text = "" Then
            MessageBox.Show("姓名选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Me.TextBox3.Text = "" Then
            MessageBox.Show("可借书数不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Not IsNumeric(Me.TextBox3.Text) Then
            MessageBox.Show("输入的可借书数不是整数!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    '增加按钮：保存新的读者
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If CheckData() = False Then Exit Sub
        ' Only three columns are named, so any other Students columns, such as the SID used in
        ' joins elsewhere, are left to the database.
        Dim cmd As New SqlCommand("insert into Students (Sno,Name,RemainNumber) values(@Sno,@Name,@RemainNumber)", mycon)
        cmd.Parameters.AddWithValue("@Sno", Me.TextBox1.Text)
        cmd.Parameters.AddWithValue("@Name", Me.TextBox2.Text)
        ' The count goes as text; the database converts it to the column's type.
        cmd.Parameters.AddWithValue("@RemainNumber", Me.TextBox3.Text)
        ' The form is cleared only when the insert succeeded, which keeps the typed values after a
        ' failure.
        If ExecuteAndReport(cmd, "恭喜你，保存成功！", "提醒") Then ClearData()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ClearData()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
