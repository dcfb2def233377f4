' Collects a book's name, author, publisher, price and publish date from five text boxes and
' inserts them as a new row of the Book table. The add button, or Enter in the date box, runs
' CheckData first. Only if every field passes does it read the highest existing ID through
' GetHighestID and insert a row one above it. The form shares the mycon connection with other
' code: both methods open it when it is closed, and the add path closes it again whether the
' insert succeeds or fails.
Imports System.Data
Imports System.Data.SqlClient
Partial Class BookAdd

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    '清空数据模块
    Private Sub ClearData()
        Me.TextBox2.Text = ""
        Me.TextBox3.Text = ""
        Me.TextBox4.Text = ""
        Me.TextBox5.Text = ""
        Me.TextBox6.Text = ""
    End Sub
    ' 数据检查模块
    Private Function CheckData() As Boolean
        '书籍名称检查
        If Me.TextBox2.Text = "" Then
            ' Checks run top to bottom and stop at the first failure, so the user sees one message
            ' per click.
            MessageBox.Show("书籍名称选相不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        '书籍作者检查
        If Me.TextBox3.Text = "" Then
            MessageBox.Show("作者选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        '书籍出版社检查
        If Me.TextBox4.Text = "" Then
            MessageBox.Show("出版社选相不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        '书籍定价检查
        If Me.TextBox5.Text = "" Then
            MessageBox.Show("书籍定价不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' IsNumeric passes any text that converts to a number, for example "12.5" as well as "30".
        If Not IsNumeric(Me.TextBox5.Text) Then
            MessageBox.Show("输入的书籍定价不是整数!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        '书籍出版日期检查
        If Me.TextBox6.Text = "" Then
            MessageBox.Show("日期选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If Not IsDate(Me.TextBox6.Text) Then
            MessageBox.Show("输入的日期格式不正确!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Only the date box is cleared on a bad value, while the earlier failures keep the
            ' user's text.
            Me.TextBox6.Text = ""
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each time the form loads, the boxes start empty and the cursor sits in the name box.
    ''' </summary>
    Private Sub BookAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '清空所有数据
        ClearData()
        '设置光标位置
        Me.TextBox2.Focus()
    End Sub

    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        ' Pressing Enter in the date box runs the same path as clicking the add button,
        ' checks included.
        If Asc(e.KeyChar) = Keys.Enter Then
            Me.Button1.PerformClick()
        End If
    End Sub
    '获取最大ID值
    Private Function GetHighestID() As Integer
        ' Because the connection is opened here, Fill leaves it open afterwards, ready for the
        ' insert that follows in Button1_Click.
        If mycon.State = ConnectionState.Closed Then
            mycon.Open()
        End If
        Dim ds As New DataSet
        ' Every row of Book is loaded just to find one ID, so the cost of each add grows with the
        ' table.
        Dim da As New SqlDataAdapter("select ID,Name,Anchor,Publisher,Price,PublishDate from Book order by ID", mycon)
        da.Fill(ds, "Book")
        If ds Is Nothing OrElse ds.Tables("Book").Rows.Count = 0 Then
            Return 1
        Else
            ' The rows are filled in ID order, so the last row holds the highest ID. With IDs 1..7
            ' loaded, this returns 7 and the book gets 8.
            Return ds.Tables("Book").Rows(ds.Tables("Book").Rows.Count - 1).Item("ID")
        End If
    End Function
    ' 增加按钮时间过程
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '调用数据检验过程
        If CheckData() = False Then
            ' When a check fails, nothing is opened or written.
            Exit Sub
        Else
            Try '保存数据
                If mycon.State = ConnectionState.Closed Then
                    mycon.Open()
                End If
                '获取最大ID号
                '设置参数
                Dim id As Int32
                id = GetHighestID()
                Dim ID1 As New SqlParameter("@ID1", SqlDbType.Int, 4)
                ID1.Value = id + 1
                '设置sql插入语句
                Dim sqlstr As String = "insert into Book values(" + "@ID1,@Name,@Anchor,@Publisher,@Price,@PublishDate,1)"
                ' The insert names no columns, so its seven values must match the Book table's
                ' column order, with the trailing literal 1 filling the seventh column.
                Dim cmd As New SqlCommand(sqlstr, mycon)
                cmd.Parameters.Add(ID1)
                cmd.Parameters.AddWithValue("@Name", Me.TextBox2.Text)
                cmd.Parameters.AddWithValue("@Anchor", Me.TextBox3.Text)
                cmd.Parameters.AddWithValue("@Publisher", Me.TextBox4.Text)
                ' Price is passed as the box's text, which leaves the conversion to the column's
                ' type to the server.
                cmd.Parameters.AddWithValue("@Price", Me.TextBox5.Text)
                ' The date is read here, as CheckData checked it, and sent as a datetime, so the
                ' server's own date format can't swap day and month.
                cmd.Parameters.AddWithValue("@PublishDate", CDate(Me.TextBox6.Text))
                cmd.ExecuteNonQuery()
                MessageBox.Show("恭喜你，保存成功！", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Information)
                '清空所有数据
                ClearData()
                ' The connection is closed after each save, and the next click opens it again.
                mycon.Close()
            Catch Ex As Exception
                ' On any failure the connection is closed but ClearData is not called, so the
                ' entered values stay for another try.
                mycon.Close()
                MessageBox.Show(Ex.Message)
            End Try
        End If
    End Sub

    '清空按钮单击事件
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '清空所有窗体数据
        ClearData()
    End Sub
    '取消按钮的单击事件过程
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '关闭窗体
        Me.Close()
    End Sub
End Class
