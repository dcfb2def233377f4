''' <summary>
''' Holds the one SqlConnection that all forms share, the program start, password hashing, and the
''' helpers the forms call to fill lists and run writes. Main shows the login dialog and runs the
''' main window only if that dialog closed with OK. HashPassword makes the salted PBKDF2 strings
''' that PasswordMatches checks using the same iteration count. FillComboBox and ExecuteAndReport
''' open mycon only when it is closed, and close it again after a successful call.
''' </summary>
Module Module1
    '所有窗体共用的数据库连接，连接字符串见 App.config
    Public mycon As New SqlConnection(Configuration.ConfigurationManager.ConnectionStrings("library").ConnectionString)
    '登陆的管理员
    Public ad As String

    '程序入口：先登陆，登陆成功后才打开主窗体
    Sub Main()
        Dim frm As New login
        Try
            frm.ShowDialog()
        Catch ex As ObjectDisposedException
            '数据库错误时登陆窗体在加载中调用 Application.Exit，窗体已释放，程序结束
            Return
        End Try
        If frm.DialogResult = DialogResult.OK Then Application.Run(New mainpro)
    End Sub

    '管理员的口令只保存加盐的 PBKDF2 散列，格式为 "盐:散列"（都是 Base64）
    Private Const HashIterations As Integer = 100000

    Public Function HashPassword(ByVal password As String) As String
        ' Given a salt length of 16, the class makes a new random salt on each call, so the same
        ' password gives a different string every time and can be checked only with
        ' PasswordMatches.
        Dim kdf As New Rfc2898DeriveBytes(password, 16, HashIterations, HashAlgorithmName.SHA256)
        Return Convert.ToBase64String(kdf.Salt) & ":" & Convert.ToBase64String(kdf.GetBytes(32))
    End Function

    '输入的口令与保存的散列相符时返回 True；没有该管理员（stored 为 Nothing）时返回 False
    Public Function PasswordMatches(ByVal password As String, ByVal stored As Object) As Boolean
        ' Convert.ToString turns Nothing or DBNull into an empty string, which splits into one
        ' part and returns False before any hashing.
        Dim parts() As String = Convert.ToString(stored).Split(":"c)
        If parts.Length <> 2 Then Return False
        Dim kdf As New Rfc2898DeriveBytes(password, Convert.FromBase64String(parts(0)), HashIterations, HashAlgorithmName.SHA256)
        ' Reusing the stored salt and HashIterations reproduces the same 32 bytes for the right
        ' password; changing HashIterations would make every stored hash fail.
        Return Convert.ToBase64String(kdf.GetBytes(32)) = parts(1)
    End Function

    '把查询结果逐行填到 ListView 中，第一列作为项，其余作为子项；没有结果时显示 notFound
    Public Sub FillListView(ByVal lv As ListView, ByVal cmd As SqlCommand, ByVal notFound As String)
        Try
            lv.Items.Clear()
            Dim ds As New DataSet
            Dim dtap As New SqlDataAdapter(cmd)
            ' SqlDataAdapter.Fill opens a closed connection itself and closes it again, so no
            ' explicit Open is needed here.
            dtap.Fill(ds, "information")
            For Each row As DataRow In ds.Tables("information").Rows
                Dim oListViewItem As New ListViewItem
                oListViewItem.Text = row.Item(0) & ""
                For i As Integer = 1 To ds.Tables("information").Columns.Count - 1
                    oListViewItem.SubItems.Add(row.Item(i) & "")
                Next
                lv.Items.Add(oListViewItem)
            Next
            If lv.Items.Count = 0 Then
                MessageBox.Show(notFound, "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            mycon.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    '把查询结果的第一列读到 ComboBox 中
    Public Sub FillComboBox(ByVal cb As ComboBox, ByVal sql As String)
        Try
            cb.Items.Clear()
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim myread As SqlDataReader = New SqlCommand(sql, mycon).ExecuteReader()
            While myread.Read()
                cb.Items.Add(myread.Item(0))
            End While
            myread.Close()
            mycon.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    '执行一条增删改语句，成功时显示 message，出错时显示错误；返回是否成功
    Public Function ExecuteAndReport(ByVal cmd As SqlCommand, ByVal message As String, ByVal title As String) As Boolean
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            cmd.ExecuteNonQuery()
            mycon.Close()
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch ex As Exception
            mycon.Close()
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
End Module
