' Stand-in for SQL Server, which can't be had on these machines: a small TDS server on this machine that
' Mono's own System.Data.SqlClient talks to unchanged. It hands the SQL to SQLite (Mono.Data.Sqlite), runs
' the schema script on a new database file, and covers only what the library system's SQL needs.
Public Class Server
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly db As SqliteConnection
    Private ReadOnly listener As TcpListener

    ' mono TdsServer.exe port database-file schema-script
    Public Shared Sub Main(ByVal args() As String)
        Dim s As New Server(CInt(args(0)), args(1), args(2))
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0))
        s.Serve()
    End Sub

    Public Sub New(ByVal port As Integer, ByVal dbFile As String, ByVal schemaFile As String)
        Dim isNew As Boolean = Not File.Exists(dbFile)
        db = New SqliteConnection("Data Source=" & dbFile)
        db.Open()
        Run("CREATE TABLE IF NOT EXISTS sys_procedures (Name TEXT PRIMARY KEY COLLATE NOCASE, Body TEXT)", Nothing)
        If isNew Then
            For Each batch As String In Regex.Split(File.ReadAllText(schemaFile), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim() <> "" Then Execute(batch, Nothing)
            Next
        End If
        listener = New TcpListener(Net.IPAddress.Loopback, port)
        listener.Start()
    End Sub

    ' Serves clients on a background thread, for a caller that goes on with other work.
    Public Sub Start()
        Dim t As New Threading.Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Serve()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Threading.Thread(Sub() Talk(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    Private Sub Talk(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim msg As Byte() = ReadMessage(stream, type)
                    If msg Is Nothing Then Exit Do
                    Dim reply As New MemoryStream
                    Dim w As New BinaryWriter(reply)
                    Select Case type
                        Case &H12 ' PRELOGIN: version, then ENCRYPTION = not supported, so the login comes in the clear
                            w.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 10, 0, 0, 0, 0, 0, 2})
                        ' Every login is accepted without any check of the user or password,
                        ' unlike SQL Server, which refuses an unknown login.
                        Case &H10 ' LOGIN7: any login is taken
                            w.Write(New Byte() {&HE3, 8, 0, 7, 5}) : w.Write(Collation) : w.Write(CByte(0))
                            Dim name As Byte() = Encoding.Unicode.GetBytes("TdsServer")
                            w.Write(CByte(&HAD)) : w.Write(CUShort(10 + name.Length))
                            w.Write(New Byte() {1, &H74, 0, 0, 4, CByte(name.Length \ 2)}) : w.Write(name) : w.Write(New Byte() {10, 0, 0, 0})
                            Done(w, &HFD, 0, 0)
                        Case 1 ' SQL batch
                            Dim skip As Integer = BitConverter.ToInt32(msg, 0)
                            Respond(w, &HFD, Encoding.Unicode.GetString(msg, skip, msg.Length - skip), Nothing)
                        Case 3 ' RPC: sp_executesql with @stmt, @params, then the values
                            Rpc(msg, w)
                        Case Else
                            Done(w, &HFD, &H20, 0)
                    End Select
                    Send(stream, reply.ToArray())
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Private Shared Function ReadMessage(ByVal s As Stream, ByRef type As Byte) As Byte()
        Dim msg As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(s, header) Then Return Nothing
            type = header(0)
            Dim body((header(2) * 256 + header(3)) - 9) As Byte
            If Not ReadFully(s, body) Then Return Nothing
            msg.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return msg.ToArray()
    End Function

    Private Shared Function ReadFully(ByVal s As Stream, ByVal buffer As Byte()) As Boolean
        Dim got As Integer = 0
        While got < buffer.Length
            Dim n As Integer = s.Read(buffer, got, buffer.Length - got)
            If n = 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Private Shared Sub Send(ByVal s As Stream, ByVal data As Byte())
        Dim offset As Integer = 0
        Dim id As Byte = 1
        Do
            Dim size As Integer = Math.Min(4088, data.Length - offset)
            Dim last As Boolean = offset + size = data.Length
            s.Write(New Byte() {4, CByte(If(last, 1, 0)), CByte((size + 8) \ 256), CByte((size + 8) Mod 256), 0, 0, id, 0}, 0, 8)
            s.Write(data, offset, size)
            offset += size
            id = CByte((id + 1) Mod 256)
        Loop Until offset = data.Length
    End Sub

    Private Sub Rpc(ByVal msg As Byte(), ByVal w As BinaryWriter)
        Dim p As Integer = BitConverter.ToInt32(msg, 0)
        Dim nameLength As Integer = BitConverter.ToUInt16(msg, p)
        p += If(nameLength = &HFFFF, 4, 2 + nameLength * 2) + 2
        Dim values As New List(Of Object)
        Dim args As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        While p < msg.Length
            Dim name As String = Encoding.Unicode.GetString(msg, p + 1, msg(p) * 2)
            p += 2 + msg(p) * 2
            Dim value As Object = ReadValue(msg, p)
            values.Add(value)
            If values.Count > 2 Then args(name) = value
        End While
        ' The second value, the @params declaration, is read but not used; each value is bound
        ' with the type the client sent, whereas SQL Server converts it to the declared type.
        Respond(w, &HFE, CStr(values(0)), args)
    End Sub

    Private Shared Function ReadValue(ByVal msg As Byte(), ByRef p As Integer) As Object
        Dim type As Byte = msg(p)
        Select Case type
            Case &H26 ' INTN
                Dim size As Integer = msg(p + 2)
                p += 3 + size
                Select Case size
                    Case 0 : Return DBNull.Value
                    Case 1 : Return msg(p - 1)
                    Case 2 : Return BitConverter.ToInt16(msg, p - 2)
                    Case 4 : Return BitConverter.ToInt32(msg, p - 4)
                    Case Else : Return BitConverter.ToInt64(msg, p - 8)
                End Select
            Case &H6F ' DATETIMN: days since 1900-01-01, then 1/300 seconds since midnight
                Dim size As Integer = msg(p + 2)
                p += 3 + size
                If size = 0 Then Return DBNull.Value
                Return #1/1/1900#.AddDays(BitConverter.ToInt32(msg, p - 8)).AddMilliseconds(BitConverter.ToInt32(msg, p - 4) / 0.3)
            Case &HE7, &HEF, &HA7, &HAF ' NVARCHAR, NCHAR, VARCHAR, CHAR
                Dim size As Integer = BitConverter.ToUInt16(msg, p + 8)
                p += 10
                If size = &HFFFF Then Return DBNull.Value
                p += size
                If type = &HE7 OrElse type = &HEF Then Return Encoding.Unicode.GetString(msg, p - size, size)
                Return Encoding.Default.GetString(msg, p - size, size)
        End Select
        ' Only integer, datetime and character parameters are read; any other type, such as
        ' decimal or bit, throws here, while SQL Server accepts them.
        Throw New NotSupportedException("parameter type 0x" & Hex(type))
    End Function

    ' Runs one request and writes its result set or row count, or the error as SQL Server reports one.
    Private Sub Respond(ByVal w As BinaryWriter, ByVal doneToken As Byte, ByVal sql As String, ByVal args As Dictionary(Of String, Object))
        Dim result As Object
        Try
            SyncLock db
                result = Execute(sql, args)
            End SyncLock
        Catch ex As Exception
            Dim text As Byte() = Encoding.Unicode.GetBytes(ex.Message)
            Dim server As Byte() = Encoding.Unicode.GetBytes("TdsServer")
            w.Write(CByte(&HAA)) : w.Write(CUShort(17 + text.Length + server.Length))
            ' Every error is sent with the same number, 50000, and with the SQLite message text,
            ' whereas SQL Server gives each error its own number and text.
            w.Write(50000) : w.Write(New Byte() {1, 16}) : w.Write(CUShort(text.Length \ 2)) : w.Write(text)
            w.Write(CByte(server.Length \ 2)) : w.Write(server) : w.Write(CByte(0)) : w.Write(1)
            Done(w, doneToken, 2, 0)
            Return
        End Try
        If TypeOf result Is Integer Then
            Done(w, doneToken, &H10, CInt(result))
        Else
            Dim table As DataTable = CType(result, DataTable)
            WriteRows(w, table)
            Done(w, doneToken, &H10, table.Rows.Count)
        End If
    End Sub

    Private Shared Sub Done(ByVal w As BinaryWriter, ByVal token As Byte, ByVal status As Integer, ByVal count As Long)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(0)) : w.Write(count)
    End Sub

    ' Column types: 1 int, 2 float, 3 datetime, 4 nvarchar; a column of mixed values falls back to the widest.
    Private Shared Sub WriteRows(ByVal w As BinaryWriter, ByVal table As DataTable)
        Dim n As Integer = table.Columns.Count
        Dim kinds(n - 1) As Integer
        Dim big(n - 1) As Boolean
        For Each row As DataRow In table.Rows
            For i As Integer = 0 To n - 1
                Dim v As Object = row(i)
                Dim k As Integer = 4
                If IsDBNull(v) Then
                    Continue For
                ElseIf TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                    k = 1
                    big(i) = big(i) OrElse CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue
                ElseIf TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then
                    k = 2
                ElseIf TypeOf v Is Date Then
                    k = 3
                End If
                If kinds(i) = 0 OrElse kinds(i) = k Then
                    kinds(i) = k
                Else
                    ' A column's type is taken from the values it holds, not from a declaration:
                    ' ints mixed with floats give float, while any other mix, or a column of nulls
                    ' only, gives nvarchar, unlike SQL Server, which sends each column's declared
                    ' type.
                    kinds(i) = If(kinds(i) < 3 AndAlso k < 3, 2, 4)
                End If
            Next
        Next
        w.Write(CByte(&H81)) : w.Write(CUShort(n))
        For i As Integer = 0 To n - 1
            w.Write(0) : w.Write(CUShort(1))
            Select Case kinds(i)
                Case 1 : w.Write(New Byte() {&H26, CByte(If(big(i), 8, 4))})
                Case 2 : w.Write(New Byte() {&H6D, 8})
                Case 3 : w.Write(New Byte() {&H6F, 8})
                Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(8000)) : w.Write(Collation)
            End Select
            Dim name As String = table.Columns(i).ColumnName
            w.Write(CByte(name.Length)) : w.Write(Encoding.Unicode.GetBytes(name))
        Next
        For Each row As DataRow In table.Rows
            w.Write(CByte(&HD1))
            For i As Integer = 0 To n - 1
                Dim v As Object = row(i)
                If IsDBNull(v) Then
                    If kinds(i) = 4 OrElse kinds(i) = 0 Then w.Write(CUShort(&HFFFF)) Else w.Write(CByte(0))
                    Continue For
                End If
                Select Case kinds(i)
                    Case 1
                        w.Write(CByte(If(big(i), 8, 4)))
                        If big(i) Then w.Write(CLng(v)) Else w.Write(CInt(v))
                    Case 2 : w.Write(CByte(8)) : w.Write(CDbl(v))
                    Case 3
                        Dim d As Date = CDate(v)
                        w.Write(CByte(8)) : w.Write(CInt((d.Date - #1/1/1900#).TotalDays))
                        w.Write(CInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
                    Case Else
                        Dim text As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(v))
                        w.Write(CUShort(text.Length)) : w.Write(text)
                End Select
            Next
        Next
    End Sub

    ' CREATE PROCEDURE keeps the body; EXEC runs it with its named arguments; other SQL goes to SQLite.
    Private Function Execute(ByVal sql As String, ByVal args As Dictionary(Of String, Object)) As Object
        ' A procedure is kept only as its body text and the parameter list after its name is
        ' dropped, so declared types and defaults are not applied, unlike SQL Server.
        Dim m As Match = Regex.Match(sql, "^\s*CREATE\s+PROC(EDURE)?\s+(\w+)(.*?)\bAS\s+(.*)$", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        If m.Success Then
            Dim body As New Dictionary(Of String, Object) From {{"@Name", m.Groups(2).Value}, {"@Body", m.Groups(4).Value}}
            Return Run("INSERT OR REPLACE INTO sys_procedures VALUES (@Name, @Body)", body)
        End If
        m = Regex.Match(sql, "^\s*EXEC(UTE)?\s+(\w+)\s*(.*?)\s*;?\s*$", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        If Not m.Success Then Return Run(sql, args)
        Dim found As DataTable = CType(Run("SELECT Body FROM sys_procedures WHERE Name = @Name", New Dictionary(Of String, Object) From {{"@Name", m.Groups(2).Value}}), DataTable)
        If found.Rows.Count = 0 Then Throw New ArgumentException("Could not find stored procedure '" & m.Groups(2).Value & "'.")
        Dim callArgs As New Dictionary(Of String, Object)
        For Each arg As Match In Regex.Matches(m.Groups(3).Value, "(@\w+)\s*=\s*('(?:[^']|'')*'|[^,\s]+)")
            Dim value As String = arg.Groups(2).Value
            If value.StartsWith("@") Then
                callArgs(arg.Groups(1).Value) = args(value)
            ElseIf value.StartsWith("'") Then
                callArgs(arg.Groups(1).Value) = value.Substring(1, value.Length - 2).Replace("''", "'")
            Else
                callArgs(arg.Groups(1).Value) = Val(value)
            End If
        Next
        Return Run(CStr(found.Rows(0)(0)), callArgs)
    End Function

    ' Runs SQL on SQLite, with the T-SQL that SQLite lacks put in its terms: a table for a query, else the row count.
    Private Function Run(ByVal sql As String, ByVal args As Dictionary(Of String, Object)) As Object
        ' DATEDIFF(day, a, b) counts the day boundaries crossed from a to b.
        sql = Regex.Replace(sql, "\bDATEDIFF\s*\(\s*day\s*,\s*((?:[^,()]|\([^()]*\))+?)\s*,\s*((?:[^,()]|\([^()]*\))+?)\s*\)", "CAST(julianday(date($2)) - julianday(date($1)) AS INTEGER)", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bGETDATE\s*\(\s*\)", "datetime('now', 'localtime')", RegexOptions.IgnoreCase)
        ' IDENTITY(seed, step) becomes plain INTEGER, so its seed and step are dropped, unlike SQL
        ' Server, which numbers new rows by them.
        sql = Regex.Replace(sql, "\bint\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "INTEGER", RegexOptions.IgnoreCase)
        Using cmd As New SqliteCommand(sql, db)
            If args IsNot Nothing Then
                For Each arg As KeyValuePair(Of String, Object) In args
                    cmd.Parameters.AddWithValue(arg.Key, arg.Value)
                Next
            End If
            Using r As SqliteDataReader = cmd.ExecuteReader()
                If r.FieldCount = 0 Then Return r.RecordsAffected
                Dim table As New DataTable
                For i As Integer = 0 To r.FieldCount - 1
                    table.Columns.Add(r.GetName(i), GetType(Object))
                Next
                While r.Read()
                    Dim values(r.FieldCount - 1) As Object
                    For i As Integer = 0 To r.FieldCount - 1
                        values(i) = ReadField(r, i)
                    Next
                    table.Rows.Add(values)
                End While
                Return table
            End Using
        End Using
    End Function

    ' A datetime column holds the text that was sent; text that SQLite's own reader can't take is read as SQL
    ' Server would have stored it, by the usual date rules.
    Private Shared Function ReadField(ByVal r As SqliteDataReader, ByVal i As Integer) As Object
        Try
            Return r.GetValue(i)
        Catch ex As FormatException
            Return Date.Parse(r.GetString(i))
        End Try
    End Function
End Class
