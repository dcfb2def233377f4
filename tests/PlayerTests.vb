''' <summary>
''' Drives the player window through its menu items, tray icon and event handlers, then checks the
''' title, the msg status text and the player control's URL and fullScreen. Clicks that raise
''' dialogs run inside Answer, whose replies fill a dialog in or, when none are left, close it.
''' Reflection reaches controls and window state that no public member exposes.
''' </summary>
Public Class PlayerTests
    ''' <summary>
    ''' xUnit builds a new instance per test, so each test starts on an untouched window that Open
    ''' registered and that Answer's timer never closes.
    ''' </summary>
    Private ReadOnly player As Form1 = Open(Of Form1)()

    <Fact> Sub StartsWithNothingPlaying()
        Assert.Equal("酷播－－Dravotix", player.Text)
        Assert.Equal("当前没有播放任务", player.msg)
        Assert.Equal("", player.MPlayer1.URL)
    End Sub

    <Fact> Sub OpenFilePlaysTheChosenFile()
        Dim file As String = Path.GetTempFileName()
        ' The Action reply runs on the open-file dialog after the tick, typing the path into its
        ' private name box and pressing its open button as a user would.
        Answer(AddressOf player.MenuItem2.PerformClick,
               New Action(Of Form)(Sub(dialog)
                                       Dim fields As FieldInfo() = GetType(FileDialog).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                                       CType(fields.First(Function(x) x.Name = "fileNameComboBox").GetValue(player.OpenFileDialog1), ComboBox).Text = file
                                       CType(fields.First(Function(x) x.Name = "openSaveButton").GetValue(player.OpenFileDialog1), Button).PerformClick()
                                   End Sub))
        Assert.Equal(file, player.MPlayer1.URL)
        Assert.Equal("当前播放：" & file, player.msg)
    End Sub

    <Fact> Sub OpenUrlPlaysItAndCancelLeavesPlaybackAlone()
        Answer(AddressOf player.MenuItem62.PerformClick, "http://127.0.0.1/song.mp3")
        Assert.Equal("http://127.0.0.1/song.mp3", player.MPlayer1.URL)
        Assert.Equal("当前播放：http://127.0.0.1/song.mp3", player.msg)
        ' With no reply queued the URL prompt is just closed, which must leave the earlier URL and
        ' status as they were.
        Answer(AddressOf player.MenuItem62.PerformClick)
        Assert.Equal("http://127.0.0.1/song.mp3", player.MPlayer1.URL)
        Assert.Equal("当前播放：http://127.0.0.1/song.mp3", player.msg)
    End Sub

    <Fact> Sub ExitClosesTheProgram()
        player.MenuItem3.PerformClick()
        Assert.True(player.IsDisposed)
        ' A second form is needed because MenuItem3 already disposed the first.
        Dim other As Form1 = Open(Of Form1)()
        other.退出.PerformClick()
        Assert.True(other.IsDisposed)
    End Sub

    <Fact> Sub WindowOrderKeepsOneItemChecked()
        player.MenuItem14.PerformClick()
        Assert.True(player.TopMost)
        Assert.True(player.MenuItem14.Checked And Not player.MenuItem15.Checked)
        player.MenuItem15.PerformClick()
        Assert.False(player.TopMost)
        Assert.True(player.MenuItem15.Checked And Not player.MenuItem14.Checked)
    End Sub

    <Fact> Sub AboutShowsTheAboutBox()
        ' Single also requires each About item to open exactly one window, returned as
        ' title|message.
        Assert.Contains("当前版本:1.0", Answer(AddressOf player.MenuItem4.PerformClick).Single())
        Assert.StartsWith("关于我|", Answer(AddressOf player.MenuItem33.PerformClick).Single())
    End Sub

    <Fact> Sub MinimizingHidesAndTrayDoubleClickRestores()
        ' Xvfb runs no window manager to minimize the window, so it is marked minimized as one would report it.
        Dim window As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd").GetMethod("ObjectFromHandle").Invoke(Nothing, {player.Handle})
        Dim state As FieldInfo = window.GetType().GetField("cached_window_state", BindingFlags.NonPublic Or BindingFlags.Instance)
        state.SetValue(window, FormWindowState.Minimized)
        ' OnResize runs inside Answer so any window it opens gets closed; with the state forced to
        ' Minimized it must hide the form.
        Answer(Sub() Raise(player, "OnResize", EventArgs.Empty))
        ' The forced state is overwritten before the restore so it does not carry into the
        ' WindowState check below.
        state.SetValue(window, -1)
        Assert.False(player.Visible)
        Answer(Sub() Raise(player.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Assert.True(player.Visible)
        Assert.Equal(FormWindowState.Normal, player.WindowState)
    End Sub

    <Fact> Sub TrayBalloonShowsTheLatestStatus()
        player.selfdefineurl("http://127.0.0.1/a.mp3")
        ' The status may land in a window's title or its message, so every captured entry is
        ' joined before searching.
        Dim seen As List(Of String) = Answer(Sub() Raise(player.NotifyIcon1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0)))
        Assert.Contains("当前播放：http://127.0.0.1/a.mp3", String.Join(" ", seen))
    End Sub

    <Fact> Sub DoubleClickingThePlayerTogglesFullScreen()
        ' Each double-click flips fullScreen, so a second one returns it to false.
        Raise(player.MPlayer1, "OnDoubleClick", EventArgs.Empty)
        Assert.True(player.MPlayer1.fullScreen)
        Raise(player.MPlayer1, "OnDoubleClick", EventArgs.Empty)
        Assert.False(player.MPlayer1.fullScreen)
    End Sub
End Class
