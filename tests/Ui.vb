<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the forms as a user would: answers the dialogs and windows that a click opens, and starts the
' SQL Server stand-in that the library system's connection is pointed at.
Module Ui
    Private ReadOnly Kept As New HashSet(Of Form)

    ' Runs action while a timer deals with each new window in turn: a String reply is typed into its text box
    ' and confirmed, an Action(Of Form) reply is run after the tick, and a window with no reply left is closed.
    ' Returns each window's title and message, in the order they came up.
    Function Answer(ByVal action As Action, ParamArray replies() As Object) As List(Of String)
        Dim seen As New List(Of String)
        Dim pending As New Queue(Of Object)(replies)
        Dim handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 30}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If handled.Contains(f) OrElse Kept.Contains(f) OrElse Not f.Visible Then Continue For
                    handled.Add(f)
                    Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    seen.Add(f.Text & "|" & If(message Is Nothing, "", CStr(message.GetValue(f))))
                    Dim reply As Object = If(pending.Count > 0, pending.Dequeue(), Nothing)
                    If TypeOf reply Is String Then
                        f.Controls.OfType(Of TextBox)().First().Text = CStr(reply)
                        f.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                    ElseIf reply IsNot Nothing Then
                        f.BeginInvoke(reply, f)
                    Else
                        f.Close()
                    End If
                Next
            End Sub
        timer.Start()
        action()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        timer.Dispose()
        Return seen
    End Function

    ' Opens a form under test and answers what its Load shows; the timer leaves the form itself alone.
    Function Open(Of T As {Form, New})() As T
        Dim f As New T
        Kept.Add(f)
        Answer(AddressOf f.Show)
        Return f
    End Function

    Private connection As String

    ' Starts the SQL Server stand-in once, on a fresh database, and points the library system's connection at it.
    Sub DbUp()
        mycon.Close()
        If connection IsNot Nothing Then
            mycon.ConnectionString = connection
            Return
        End If
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim schema As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "library.sql")
        Call New TdsServer.Server(port, Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db"), schema).Start()
        connection = "Data Source=127.0.0.1," & port & ";User ID=sa;Password=sa"
        mycon.ConnectionString = connection
    End Sub

    ' Runs SQL on the library database with the values as @p0, @p1 …, and returns the first value.
    Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As Object
        DbUp()
        Using c As New SqlConnection(connection)
            c.Open()
            Dim cmd As New SqlCommand(text, c)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' Calls a member that only the mouse or the system reaches, as they would.
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal ParamArray args() As Object)
        Dim t As Type = target.GetType()
        Do Until t.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub
End Module
