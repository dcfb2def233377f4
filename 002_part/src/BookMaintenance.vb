' Runs a form for editing and deleting Book rows that have Flag '0'. On load, the combo box lists
' their names. Choosing a name fills the four text boxes from that row and stores its ID in ID1.
' Button1 validates the fields with CheckData, updates the row with that ID, then renames the
' matching Book_HisTory rows. Button2 deletes by name, author field and publisher, then clears the
' form and reloads the list. Each database step opens mycon if it is closed and closes it
' afterwards, so an update depends on a selection having set ID1 first.
Imports System.Data.SqlClient
Public Class BookMaintenance
    ''' <summary>
    ''' Key for the update in Button1. It is set in ComboBox1_SelectedIndexChanged and stays 0 until
    ''' a name has been chosen.
    ''' </summary>
    Private ID1 As Integer
    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure, so only one warning shows
    ''' at a time. The date field is only checked for being non-empty; parsing it is left to
    ''' Button1.
    ''' </summary>
    Public Function CheckData() As Boolean
        If Me.ComboBox1.Text = "" Then
            MessageBox.Show("书籍选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("作者选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Me.TextBox2.Text = "" Then
            MessageBox.Show("出版社选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Me.TextBox3.Text = "" Then
            MessageBox.Show("书籍定价项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' IsNumeric decides the price format, so "12.5" passes and "abc" stops the save before any
        ' SQL runs.
        If Not IsNumeric(Me.TextBox3.Text) Then
            MessageBox.Show("书籍选项必须为数字!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Me.TextBox4.Text = "" Then
            MessageBox.Show("出版日期选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function
    Private Sub ReadDataToComboBox()
        Try
            ' Clearing first lets this method run again after a delete without listing names
            ' twice.
            Me.ComboBox1.Items.Clear()
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim strsql As String = "select * from Book Where Flag='0'"
            Dim mycmd As New SqlCommand(strsql, mycon)
            Dim myread As SqlDataReader = mycmd.ExecuteReader()
            While myread.Read()
                Me.ComboBox1.Items.Add(myread.Item("Name"))
            End While
            myread.Close()
            ' Leaves no name selected, so the text boxes are not refilled from a stale row.
            Me.ComboBox1.SelectedIndex = -1
            mycon.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub BookMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ReadDataToComboBox()
    End Sub
    ''' <summary>
    ''' Reads every row with this Name in the given table and keeps the ID of the last one read. It
    ''' returns 0 when nothing matches or when an error is caught, because id keeps its default.
    ''' </summary>
    Public Function GetID(ByVal bookName As String, ByVal tableName As String) As Integer
        Dim id As Integer
        Dim rid As Integer
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim nameParameter As New SqlParameter("@Name", SqlDbType.NVarChar, 50)
            nameParameter.Value = bookName
            ' A table name can't be a parameter: it goes into the SQL as a bracketed name, its ]
            ' doubled.
            Dim bokstrsql As String = "select * from [" & tableName.Replace("]", "]]") & "] Where Name=@Name"
            Dim bokmycmd As New SqlCommand(bokstrsql, mycon)
            bokmycmd.Parameters.Add(nameParameter)
            Dim bokmyread As SqlDataReader = bokmycmd.ExecuteReader()
            While bokmyread.Read
                rid = bokmyread.Item("ID")
            End While
            bokmyread.Close()
            mycon.Close()
            id = rid
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return id
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not CheckData() Then Exit Sub
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim idParameter As New SqlParameter("@ID2", SqlDbType.Int, 4)
            idParameter.Value = ID1
            Dim sql As String = "update Book set Name=@Name " & _
           ",Anchor=@Anchor,Publisher=@Publisher,Price=@Price" & _
           ",PublishDate=@PublishDate Where ID=@ID2 and Flag='0'"
            Dim cmd As New SqlCommand(sql, mycon)
            cmd.Parameters.Add(idParameter)
            cmd.Parameters.AddWithValue("@Name", Me.ComboBox1.Text)
            cmd.Parameters.AddWithValue("@Anchor", Me.TextBox1.Text)
            cmd.Parameters.AddWithValue("@Publisher", Me.TextBox2.Text)
            cmd.Parameters.AddWithValue("@Price", Me.TextBox3.Text)
            ' CDate parses the text with the current culture; text that is not a date throws here,
            ' before any row is written, and the Catch shows the message.
            cmd.Parameters.AddWithValue("@PublishDate", CDate(Me.TextBox4.Text))
            ' No row changed (no book chosen, so ID1 is 0): nothing is reported as saved.
            If cmd.ExecuteNonQuery() = 0 Then
                mycon.Close()
                MessageBox.Show("没有找到该书籍!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            MessageBox.Show("更新成功！", "恭喜", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Closing and reopening puts mycon into a known open state before the second command.
            mycon.Close()
            mycon.Open()
            ' History rows are matched by BookID compared with ID1 as text, so only the chosen
            ' book's history gets the new name.
            cmd = New SqlCommand("Update Book_HisTory Set BookName=@BookName Where BookID='" & ID1 & "'", mycon)
            cmd.Parameters.AddWithValue("@BookName", Me.ComboBox1.Text)
            cmd.ExecuteNonQuery()
            mycon.Close()
            MessageBox.Show("在Book_HisTory中更改也成功了!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If mycon.State = ConnectionState.Closed Then
                mycon.Open()
            End If
            ' Matches on the three values as they appear on screen, not on ID1. Editing a text box
            ' first changes which rows match, and every row sharing all three values is deleted.
            Dim mysql As String = "delete from Book where Name=@Name and Anchor=@Anchor and Publisher=@Publisher and Flag='0'"
            Dim cmd As New SqlCommand(mysql, mycon)
            cmd.Parameters.AddWithValue("@Name", Me.ComboBox1.Text)
            cmd.Parameters.AddWithValue("@Anchor", Me.TextBox1.Text)
            cmd.Parameters.AddWithValue("@Publisher", Me.TextBox2.Text)
            If cmd.ExecuteNonQuery() = 0 Then
                MessageBox.Show("没有找到该书籍!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("删除成功！", "恭喜", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            mycon.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' The fields are cleared whether the delete succeeded, matched nothing or threw.
        Me.ComboBox1.Text = ""
        Me.TextBox1.Text = ""
        Me.TextBox2.Text = ""
        Me.TextBox3.Text = ""
        Me.TextBox4.Text = ""
        Me.ComboBox1.Focus()
        Call ReadDataToComboBox()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim bstrsql As String = "select Anchor,Publisher,Price,PublishDate from Book where Name=@Name and Flag='0'"
            Dim bmycmd As New SqlCommand(bstrsql, mycon)
            bmycmd.Parameters.AddWithValue("@Name", Me.ComboBox1.Text)
            Dim bmyread As SqlDataReader = bmycmd.ExecuteReader
            ' When several rows share the name, each one overwrites the boxes, so the last row
            ' read is what shows.
            While bmyread.Read
                Me.TextBox1.Text = bmyread.Item("Anchor")
                Me.TextBox2.Text = bmyread.Item("Publisher")
                Me.TextBox3.Text = bmyread.Item("Price")
                Me.TextBox4.Text = bmyread.Item("PublishDate")
            End While
            mycon.Close()
        Catch ex As Exception
            ' Closing the connection closes the reader too, so the query below can run.
            mycon.Close()
            MessageBox.Show(ex.Message)
        End Try
        ' A second query on the same name fetches the ID. With rows named alike, for example IDs 3
        ' and 7, ID1 ends as whichever is read last. With no match, ID1 keeps its previous value.
        If mycon.State = ConnectionState.Closed Then mycon.Open()
        Dim strsql As String = "select * from Book Where Name=@Name and Flag='0'"
        Dim mycmd As New SqlCommand(strsql, mycon)
        mycmd.Parameters.AddWithValue("@Name", Me.ComboBox1.Text)
        Dim myread As SqlDataReader = mycmd.ExecuteReader()
        While myread.Read()
            ID1 = myread.Item("ID")
        End While
        mycon.Close()
    End Sub
End Class
