Partial Class AdminMaintenance

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '把管理员名称读到 ComboBox 中
    Private Sub ReadDataToComboBox()
        FillComboBox(Me.ComboBox1, "select Name from Administrator")
    End Sub

    Private Sub AdminMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadDataToComboBox()
    End Sub

    '执行一条以所选管理员为条件的语句
    Private Sub Save(ByVal sql As String, ByVal message As String)
        Dim cmd As New SqlCommand(sql, mycon)
        ' The combo box text is used as typed, so a name that is not in the list matches no row,
        ' and ExecuteAndReport still shows the success message because zero affected rows is not
        ' an error.
        cmd.Parameters.AddWithValue("@Name", Me.ComboBox1.Text)
        cmd.Parameters.AddWithValue("@Password", HashPassword(Me.TextBox1.Text))
        ExecuteAndReport(cmd, message, "恭喜")
        ' The password box is cleared whether or not the statement succeeded, because the result
        ' of ExecuteAndReport is not checked.
        Me.TextBox1.Text = ""
    End Sub

    '修改密码
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.ComboBox1.Text = "" Then
            MessageBox.Show("请选择管理员!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("密码不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Save("update Administrator set Password=@Password where Name=@Name", "修改成功！")
    End Sub

    '删除所选管理员
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Me.ComboBox1.Text = "" Then
            MessageBox.Show("请选择管理员!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Save("delete from Administrator where Name=@Name", "删除成功！")
        ' Reloading removes the deleted name from the list.
        ReadDataToComboBox()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
