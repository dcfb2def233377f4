Partial Class ReaderMaintenance

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '把读者学号读到 ComboBox 中
    Private Sub ReadDataToComboBox()
        FillComboBox(Me.ComboBox1, "select Sno from Students")
        Me.TextBox1.Text = ""
        Me.TextBox2.Text = ""
    End Sub

    Private Sub ReaderMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadDataToComboBox()
    End Sub

    '选中读者后显示他的信息
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' The shared connection is opened here only if it is closed, and it is closed again
            ' after the reader.
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim cmd As New SqlCommand("select Name,RemainNumber from Students where Sno=@Sno", mycon)
            cmd.Parameters.AddWithValue("@Sno", Me.ComboBox1.Text)
            Dim myread As SqlDataReader = cmd.ExecuteReader()
            ' The loop keeps the last row read; when no student has that number, the boxes keep
            ' their earlier values.
            While myread.Read()
                Me.TextBox1.Text = myread.Item("Name")
                Me.TextBox2.Text = myread.Item("RemainNumber")
            End While
            myread.Close()
            mycon.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    '更新按钮
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.ComboBox1.Text = "" Then
            MessageBox.Show("请选择读者!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("姓名选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' IsNumeric also rejects an empty box, so this one check covers a missing count too.
        If Not IsNumeric(Me.TextBox2.Text) Then
            MessageBox.Show("可借书数必须为数字!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' Sno is the row key here and is not edited, so the update can change only the name and
        ' the count.
        Dim cmd As New SqlCommand("update Students set Name=@Name,RemainNumber=@RemainNumber where Sno=@Sno", mycon)
        cmd.Parameters.AddWithValue("@Name", Me.TextBox1.Text)
        cmd.Parameters.AddWithValue("@RemainNumber", Me.TextBox2.Text)
        cmd.Parameters.AddWithValue("@Sno", Me.ComboBox1.Text)
        ' The result is not checked, so the boxes keep their values whether or not the update
        ' succeeded.
        ExecuteAndReport(cmd, "更新成功！", "恭喜")
    End Sub

    '删除按钮
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Me.ComboBox1.Text = "" Then
            MessageBox.Show("请选择读者!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim cmd As New SqlCommand("delete from Students where Sno=@Sno", mycon)
        cmd.Parameters.AddWithValue("@Sno", Me.ComboBox1.Text)
        ExecuteAndReport(cmd, "删除成功！", "恭喜")
        ' Reloading after the delete drops the number from the list and clears the boxes, even
        ' when the delete failed.
        ReadDataToComboBox()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
