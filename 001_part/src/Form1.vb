' Plays media in a Windows Media Player control, using a file picked in a dialog or a URL typed
' into an input box. Each successful load stores a status line in msg through set_msg. The tray
' icon shows msg as a balloon tip whenever the mouse moves over it. Minimizing hides the form to
' the tray, and double-clicking the tray icon restores it. Two menu items switch TopMost on and
' off and keep their check marks mutually exclusive.
Imports AxWMPLib
Public Class Form1

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Setting URL loads the given source in the player. If that assignment throws, the status text
    ''' is left unchanged and an error box is shown instead.
    ''' </summary>
    Public Sub selfdefineurl(ByVal url As String)
        Try
            MPlayer1.URL = url
            set_msg("当前播放：" & url)
        Catch ex As Exception
            MsgBox("错误!请检查输入.", MsgBoxStyle.Critical)
        End Try

    End Sub
    '---------------------------------------------
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 468
        Me.Height = 484
        set_msg("当前没有播放任务")
        ' Turns off the player's own right-click menu, so only the form's menus are offered.
        MPlayer1.enableContextMenu = False

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        OpenFileDialog1.Title = "打开文件"
        OpenFileDialog1.Filter = "所用文件(*.*)|*.*"
        Try
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim myfile As String = OpenFileDialog1.FileName
                ' Guards against an empty file name even after OK. The colon puts the message and
                ' Exit Sub on the same single-line If.
                If myfile = "" Then MsgBox("请选择播放文件", , "警告") : Exit Sub
                ' The path is trimmed before playing, but the status line shows the untrimmed
                ' name.
                MPlayer1.URL = Trim$(myfile)
                set_msg("当前播放：" & myfile)
            Else

            End If

        Catch ex As Exception
            MsgBox("加载失败!")
        End Try

    End Sub
    Public Sub aboutsoft()
        Dim mystar As String = vbCrLf & "**********************************" & vbCrLf
        Dim abouta As String = "    欢迎使用　版权所有　盗版不究哦　　　 " & vbCrLf & _
        "                  当前版本:1.0                 "
        MsgBox(mystar & abouta & mystar, MsgBoxStyle.Information, "关于我")
    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        ' Same effect as metopmostfalse: clearing TopMost checks MenuItem15 and unchecks
        ' MenuItem14.
        Me.TopMost = False
        MenuItem15.Checked = True
        MenuItem14.Checked = False
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Me.TopMost = True
        MenuItem14.Checked = True
        MenuItem15.Checked = False
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Me.Close()
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The state is reset to Normal before hiding, so a later restore from the tray shows the
        ' window at its normal size. While hidden, the tray icon is the only way back.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.Visible = False
        End If
    End Sub

    Public Sub metopmostfalse()
        Me.TopMost = False
        MenuItem15.Checked = True
        MenuItem14.Checked = False
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        aboutsoft()
    End Sub

    Private Sub MPlayer1_DoubleClickEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_DoubleClickEvent) Handles MPlayer1.DoubleClickEvent
        Try
            ' Double-clicking the player toggles full screen. Any exception from the control is
            ' swallowed.
            If MPlayer1.fullScreen = True Then
                MPlayer1.fullScreen = False
            Else
                MPlayer1.fullScreen = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        aboutsoft()
    End Sub

    Private Sub MenuItem62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem62.Click
        Dim url As String = InputBox("请输入需要播放的资源的URL:", "请输入……")
        If url <> "" Then selfdefineurl(url)
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.WindowState = FormWindowState.Normal
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Holds the latest status text and is written only through set_msg. It starts with the idle
    ''' message set in Form1_Load.
    ''' </summary>
    Friend msg As String
    Private Sub showtext()
        NotifyIcon1.ShowBalloonTip(50, "播放任务提示", msg, ToolTipIcon.Info)
    End Sub
    Private Sub set_msg(ByVal text As String)
        msg = text
    End Sub

    ''' <summary>
    ''' Every mouse movement over the tray icon calls showtext again, so the balloon with the
    ''' current msg keeps being re-shown while the pointer moves.
    ''' </summary>
    Private Sub NotifyIcon1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseMove
        showtext()
    End Sub
End Class
