Imports System.Data.SqlClient
''' <summary>
''' Login window: it loads administrator names from the database into a drop-down, checks the typed
''' password against the stored one, and on success enables the menu items that open the program's
''' other forms. Load fills the list and ends the whole application if the database cannot be read.
''' Button1_Click does the check, counting failures in wrongPasswordCount and disabling the login
''' button on the third. Pressing Enter in the password box goes through the same click handler.
''' Each menu handler creates a fresh, non-modal form centered on the screen, so repeated clicks
''' open separate windows.
''' </summary>
Public Class login

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Failed attempts since this form instance was created; nothing shown here resets it, so the
    ''' count builds up across tries until login succeeds or the button is disabled.
    ''' </summary>
    Friend wrongPasswordCount As Integer
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region
    '窗体加载时填加管理员信息到COmboBox中
    Private Sub login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The connection is opened only when closed, so an already open connection is reused
            ' rather than opened twice.
            If mycon.State = ConnectionState.Closed Then
                mycon.Open()
            End If

            Const sqlString As String = "select Name from Administrator"
            Dim mycom As New SqlCommand(sqlString, mycon)
            Dim myrd As SqlDataReader = mycom.ExecuteReader()
            While myrd.Read
                ' One list entry is added per Administrator row, in the order the reader returns
                ' them.
                Me.ComboBox1.Items.Add(myrd.Item("Name"))
            End While
            ' With zero rows, index 0 is out of range and throws, so an empty Administrator table
            ' lands in the Catch below and ends the program like a database failure.
            Me.ComboBox1.SelectedIndex = 0
            Me.ComboBox1.Focus()
            mycon.Close()
        Catch ex As Exception
            Dim myString As String

            myString = "数据库错误！请确保你已经正确安装了数据库，并且可以程序访问！" + vbCrLf + "点击确定后，程序退出"
            MessageBox.Show(myString, "提醒", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any failure while loading ends the application rather than leaving a login with no
            ' names.
            Application.Exit()
        End Try
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter produces character code 13, the same value as Keys.Enter, so Enter acts as a
        ' click; once Button1 is disabled, PerformClick does nothing.
        If Asc(e.KeyChar) = Keys.Enter Then
            Me.Button1.PerformClick()
        End If
    End Sub
    '登陆按钮
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Or evaluates both sides; either box being empty stops the check before any database
        ' access.
        If Me.ComboBox1.Text = "" Or Me.TextBox1.Text = "" Then
            MessageBox.Show("用户名或密码不能为空", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If mycon.State = ConnectionState.Closed Then
            mycon.Open()
        End If
        Dim sqlString As String = "select Password from Administrator Where Name=@Name"
        Dim mycom As New SqlCommand(sqlString, mycon)
        ' The name comes from the selected list item, not the typed combo text, so a typed name
        ' that is not in the list does not pick its own row.
        mycom.Parameters.AddWithValue("@Name", Convert.ToString(Me.ComboBox1.SelectedItem))
        ' ExecuteScalar returns the first column of the first row, or Nothing when no
        ' administrator has that name; both cases are passed on to PasswordMatches.
        If Not PasswordMatches(Me.TextBox1.Text, mycom.ExecuteScalar()) Then
            wrongPasswordCount += 1
            ' The third failure locks the login button for the life of the form; only Cancel or
            ' closing the window remain.
            If wrongPasswordCount >= 3 Then
                MsgBox("你已经3次输入错误密码！请下次在登陆吧！")
                Me.Button1.Enabled = False
            Else
                MessageBox.Show("密码错误!请重新输入！", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Me.TextBox1.Text = ""
            ' After a failure the password is cleared and the selection goes back to the first
            ' name in the list.
            Me.ComboBox1.SelectedIndex = 0
        Else
            管理员维护ToolStripMenuItem.Enabled = True
            添加管理员ToolStripMenuItem.Enabled = True
            增加读者信息ToolStripMenuItem.Enabled = True
            读者信息维护ToolStripMenuItem.Enabled = True
            查看借阅历史ToolStripMenuItem.Enabled = True
            书籍借阅管理ToolStripMenuItem.Enabled = True
            书籍信息查询ToolStripMenuItem.Enabled = True
            书籍信息维护ToolStripMenuItem.Enabled = True
            读者信息查询ToolStripMenuItem.Enabled = True
            新增书籍管理ToolStripMenuItem.Enabled = True
            ' The selected administrator's name is stored in ad before the form closes.
            ad = Convert.ToString(Me.ComboBox1.SelectedItem)
            MessageBox.Show("恭喜你登陆成功!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' A caller that showed this form with ShowDialog sees OK only on this path; Cancel
            ' exits the application instead.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    '取消按钮事件
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Application.Exit()
    End Sub

    Private Sub login_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub
    '帮助按钮
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Fixed help text, shown in an information-style MsgBox.
        Dim str1 As String = vbCrLf & "关于用户：" + vbCrLf
        Dim str2 As String = "系统默认用户名为：admin　　　 " + vbCrLf & "密码为：admin" + vbCrLf & "登陆后请及时修改"
        MsgBox(str1 + str2, vbInformation, "帮助信息")
    End Sub
    '托盘菜单事件
    Private Sub 管理员维护ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 管理员维护ToolStripMenuItem.Click
        ' A new instance on every click, shown modeless so the login form's menu remains usable.
        Dim adminwhich As New AdminMaintenance()
        adminwhich.StartPosition = FormStartPosition.CenterScreen
        adminwhich.Show()
    End Sub

    Private Sub 添加管理员ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 添加管理员ToolStripMenuItem.Click
        Dim adminadd As New AdminAdd()
        adminadd.StartPosition = FormStartPosition.CenterScreen
        adminadd.Show()
    End Sub

    Private Sub 增加读者信息ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 增加读者信息ToolStripMenuItem.Click
        Dim readeradd As New ReaderAdd()
        readeradd.StartPosition = FormStartPosition.CenterScreen
        readeradd.Show()
    End Sub

    Private Sub 读者信息维护ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 读者信息维护ToolStripMenuItem.Click
        Dim readermaintenance As New ReaderMaintenance()
        readermaintenance.StartPosition = FormStartPosition.CenterScreen
        readermaintenance.Show()
    End Sub

    Private Sub 查看借阅历史ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看借阅历史ToolStripMenuItem.Click
        Dim lendhistory As New Lend_HisTory()
        lendhistory.StartPosition = FormStartPosition.CenterScreen
        lendhistory.Show()
    End Sub

    Private Sub 书籍信息查询ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 书籍信息查询ToolStripMenuItem.Click
        Dim book_select As New Book_Select()
        book_select.StartPosition = FormStartPosition.CenterScreen
        book_select.Show()
    End Sub

    Private Sub 新增书籍管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新增书籍管理ToolStripMenuItem.Click
        Dim bookadd As New BookAdd()
        bookadd.StartPosition = FormStartPosition.CenterScreen
        bookadd.Show()
    End Sub

    Private Sub 书籍信息维护ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 书籍信息维护ToolStripMenuItem.Click
        Dim bookmaintenance As New BookMaintenance()
        bookmaintenance.StartPosition = FormStartPosition.CenterScreen
        bookmaintenance.Show()
    End Sub

    Private Sub 书籍借阅管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 书籍借阅管理ToolStripMenuItem.Click
        Dim bookjieyue As New Bookjieyue()
        bookjieyue.StartPosition = FormStartPosition.CenterScreen
        bookjieyue.Show()
    End Sub

    Private Sub 读者信息查询ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 读者信息查询ToolStripMenuItem.Click
        Dim reader_select As New Reader_Select()
        reader_select.StartPosition = FormStartPosition.CenterScreen
        reader_select.Show()
    End Sub

    Private Sub 关于系统ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于系统ToolStripMenuItem.Click
        ' Border line used both above and below the about text.
        Dim str5 As String = vbCrLf & "**********************************" + vbCrLf
        Dim str6 As String = "    欢迎使用　版权所有　盗版不究哦　　　 " + vbCrLf & "                  当前版本:1.0                 "
        MsgBox(str5 + str6 + str5, vbInformation, "关于我")
    End Sub

    Private Sub 退出系统ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出系统ToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub NotifyIcon1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseMove
        ' The argument is a timeout in milliseconds; the system may apply its own limits, and the
        ' tip is requested again on every mouse move over the icon.
        NotifyIcon1.ShowBalloonTip(50)
    End Sub
End Class
