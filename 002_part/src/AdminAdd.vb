Partial Class AdminAdd

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '增加按钮：检查数据后保存新的管理员
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("管理员名称不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If Me.TextBox2.Text = "" Then
            MessageBox.Show("密码不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' The insert gives no column list, so Administrator must have exactly these two columns in
        ' this order: name, then password.
        Dim cmd As New SqlCommand("insert into Administrator values(@Name,@Password)", mycon)
        cmd.Parameters.AddWithValue("@Name", Me.TextBox1.Text)
        ' Only the salted hash is stored, so login must check it through PasswordMatches rather
        ' than compare text.
        cmd.Parameters.AddWithValue("@Password", HashPassword(Me.TextBox2.Text))
        ' The boxes are cleared only when the insert succeeded, so after a failure the typed
        ' values stay for another try.
        If ExecuteAndReport(cmd, "恭喜你，保存成功！", "提醒") Then
            Me.TextBox1.Text = ""
            Me.TextBox2.Text = ""
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
