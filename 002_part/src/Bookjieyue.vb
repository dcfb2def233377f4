' Lets a user look up a student by number and then lend or return books through two lists. The
' upper list shows Book rows whose Flag is '1', and the lower list shows the books the entered
' student holds. Every database step uses the shared connection mycon, and each block opens it
' only if it is closed. A lookup through Button1 must come first, because it checks the number and
' enables the lend and return buttons; editing the number clears the lower list and disables both
' buttons again. Lending and returning each read the student's SID, run one stored procedure for
' the loan, refill both lists, then run a second procedure for the history record.
Partial Public Class Bookjieyue
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' These are form-level so that the SID read in one Try block and the book ID read from the
    ''' selected row can be passed as Int parameters in the later blocks; Val turns non-numeric text
    ''' into 0.
    ''' </summary>
    Dim ListView_BookID, StudentsSID As Integer
    '定义一个函数，用来检测是否选中了listview1控件中的某个项
    Public Function CheckButton2() As Boolean
        ' Stops at the first selected item it finds; an empty list or no selection leaves the
        ' result False.
        CheckButton2 = False
        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Selected Then
                CheckButton2 = True
                Exit For
            End If
        Next
    End Function
    '定义一个函数，用来检测是否选中了listview2控件中的某个项
    Public Function CheckButton3() As Boolean
        ' Runs the same scan as CheckButton2, but over the borrowed-books list, and guards
        ' Button3_Click.
        CheckButton3 = False
        Dim i As Integer
        For i = 0 To ListView2.Items.Count - 1
            If ListView2.Items(i).Selected Then
                CheckButton3 = True
                Exit For
            End If
        Next
    End Function
    '利用listview控件显示出数据库中flag字段
    '等于1的所用书籍信息
    Private Sub FillDataToListView1()

        ' The list is rebuilt from scratch, so a lend or return elsewhere is reflected on the next
        ' call.
        ListView1.Items.Clear()
        If mycon.State = ConnectionState.Closed Then mycon.Open()
        '创建一个dataset
        Dim ds As New DataSet
        'Clear函数的作用是清除掉之前的内容，以免影响后面的ListView显示
        ds.Clear()
        '构造查询语句
        Dim strSelect As String
        strSelect = "Select ID,Name,Anchor,Publisher,Price From Book Where Flag='1'"
        Dim dtap As New SqlClient.SqlDataAdapter(strSelect, mycon)
        ' Fill runs outside the Try, so a query failure reaches the caller instead of the warning
        ' box below.
        dtap.Fill(ds, "Book")
        Try
            Dim i As Integer
            For i = 0 To ds.Tables("Book").Rows.Count - 1
                Dim row As DataRow
                row = ds.Tables("Book").Rows(i)
                '定义一个listviewitem 的变量
                Dim oListViewItem As New ListViewItem
                Dim oSubItemName_1 As New ListViewItem.ListViewSubItem
                Dim oSubItemName_2 As New ListViewItem.ListViewSubItem
                Dim oSubItemName_3 As New ListViewItem.ListViewSubItem
                Dim oSubItemName_4 As New ListViewItem.ListViewSubItem
                ' The item text is the book ID, which the lend handler reads back as the
                ' procedure's @ID, so it must stay the first column.
                oListViewItem.Text = row.Item("ID") & ""
                ' Appending "" makes a DBNull column show as empty text instead of raising an
                ' error.
                oSubItemName_1.Text = row.Item("Name") & ""
                oSubItemName_2.Text = row.Item("Anchor") & ""
                oSubItemName_3.Text = row.Item("Publisher") & ""
                oSubItemName_4.Text = row.Item("Price") & ""
                oListViewItem.SubItems.Add(oSubItemName_1)
                oListViewItem.SubItems.Add(oSubItemName_2)
                oListViewItem.SubItems.Add(oSubItemName_3)
                oListViewItem.SubItems.Add(oSubItemName_4)
                ListView1.Items.Add(oListViewItem)
            Next
            ' An empty list disables lending and warns the user; otherwise lending is enabled,
            ' even before any student has been looked up.
            If ListView1.Items.Count = 0 Then
                Button2.Enabled = False
                MessageBox.Show("书籍已经全部借完，学校太穷了！望大家体谅", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Button2.Enabled = True
            End If
            ' mycon is closed here, so callers that continue must reopen it.
            mycon.Close()
        Catch ex As Exception
            MessageBox.Show("请选择你要借阅的书籍!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub FillDataToListView2()
        ListView2.Items.Clear()
        '检查数据库连接是否开着
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            '构造查询语句
            Dim strSelect As String
            ' Columns are later read by position, so the order ID, Name, BeginDate, RemainDays
            ' must match the item text and its three sub-items.
            strSelect = "Select [ID],[Name],BeginDate,RemainDays From S_BS_Book Where " _
            + "Sno=@Sno"
            '创建一个数据适配器
            Dim dtap As New SqlClient.SqlDataAdapter(strSelect, mycon)
            ' The student number comes straight from TextBox1, so this list shows only what that
            ' number holds.
            dtap.SelectCommand.Parameters.AddWithValue("@Sno", TextBox1.Text)
            '创建一个dataset
            Dim ds As New DataSet
            'Clear函数的作用是清除掉之前的内容，以免影响后面的ListView显示
            ds.Clear()
            '使用数据适配器填充dataset
            dtap.Fill(ds, "information")
            Dim i As Integer
            '获取dataset中的值，并赋值给listview控件
            For i = 0 To ds.Tables("information").Rows.Count - 1
                Dim row As DataRow
                row = ds.Tables("information").Rows(i)
                Dim oListViewItem As New ListViewItem
                Dim oSubItemName_1 As New ListViewItem.ListViewSubItem
                Dim oSubItemName_2 As New ListViewItem.ListViewSubItem
                Dim oSubItemName_3 As New ListViewItem.ListViewSubItem
                oListViewItem.Text = row.Item(0) & ""
                oSubItemName_1.Text = row.Item(1) & ""
                oSubItemName_2.Text = row.Item(2) & ""
                oSubItemName_3.Text = row.Item(3) & ""
                oListViewItem.SubItems.Add(oSubItemName_1)
                oListViewItem.SubItems.Add(oSubItemName_2)
                oListViewItem.SubItems.Add(oSubItemName_3)
                ListView2.Items.Add(oListViewItem)
            Next
            ' Return is enabled only when the student holds at least one book; lending is enabled
            ' either way.
            If ds.Tables("information").Rows.Count <> 0 Then
                Button3.Enabled = True
                Button2.Enabled = True
            Else
                Button3.Enabled = False
                Button2.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("请选择你要归还的书籍!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    '验证学号是否存在
    Public Function IsCheckSno() As Boolean
        Dim mysql As String
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            ' The check passes only when exactly one Students row has the typed number, so both
            ' zero matches and duplicate numbers fail.
            mysql = "Select Count(*) from Students where Sno=@Sno"
            Dim myCheck As New SqlClient.SqlCommand(mysql, mycon)
            myCheck.Parameters.AddWithValue("@Sno", TextBox1.Text)
            If myCheck.ExecuteScalar <> 1 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ' After an error the message is shown and the function falls through to its default
            ' value, False.
            MessageBox.Show(ex.Message)
        End Try
    End Function
    '加载窗体时候的事件处理函数
    Private Sub Bookjieyue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Now() is joined as text; Timer1_Tick repeats this line to keep the clock current.
        Me.Label2.Text = "当前时间:" + Now()
        FillDataToListView1()
        Me.Button3.Enabled = False
        ' Both buttons are disabled after the fill, overriding the state FillDataToListView1 set,
        ' until a student is looked up.
        Me.Button2.Enabled = False
    End Sub
    '查询读者借阅情况
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '首先找个判断文本框中是否有内容
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("输入的学号选项不能为空!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf IsCheckSno() = False Then
            MessageBox.Show("数据库里面没有该学生的信息!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox1.Focus()
            Exit Sub
        Else
            '验证学号正确之后，在listview上显示该学生的已借书目情况!
            FillDataToListView2()
        End If
    End Sub
    '此处的button2为借阅按钮，它击上面的ListView控件中的
    '一本一本的书加入到下面的listview中，从而也就实现了书的借阅
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '用对话框来确定是否选择了要进行借阅的项目
        If CheckButton2() = False Then
            ' The handler needs a selected upper row, because the book ID is read from
            ' ListView1.SelectedIndices(0) later on.
            MessageBox.Show("请选中你要借阅的书籍!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        '查询剩余几本，必须比1大，因为最少要保存一本
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            ' RemainNumber is checked for the typed student; a value below 1 stops the lend, and
            ' if no row matches, the loop never runs and lending goes on.
            Dim mycmd As New SqlClient.SqlCommand("Select RemainNumber From Students Where " + "Sno=@Sno", mycon)
            mycmd.Parameters.AddWithValue("@Sno", TextBox1.Text)
            Dim myreader As SqlClient.SqlDataReader = mycmd.ExecuteReader
            Do While myreader.Read
                If myreader.Item("RemainNumber") < 1 Then
                    ' The reader is closed before leaving, so the still-open mycon can run the
                    ' next command.
                    myreader.Close()
                    MessageBox.Show("该读者不能在借!", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Loop
            myreader.Close()
            mycon.Close()
        Catch ex As Exception
            ' Without the reader's allowance nothing is lent.
            mycon.Close()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        '获取SID，用来作为存储过程的参数
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim mycmd2 As New SqlClient.SqlCommand("Select SID From Students Where " + "Sno=@Sno", mycon)
            mycmd2.Parameters.AddWithValue("@Sno", TextBox1.Text)
            Dim myreader2 As SqlClient.SqlDataReader = mycmd2.ExecuteReader
            Do While myreader2.Read
                ' With several matching rows the last SID wins; with none, the field keeps
                ' whatever it held before.
                StudentsSID = Val(myreader2.Item("SID"))
            Loop
            mycon.Close()
            myreader2.Close()
        Catch ex As Exception
            ' StudentsSID may still hold an earlier reader's SID, so nothing is lent.
            mycon.Close()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        'Bookjieyue表中插入新的借阅数据
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim selectedIndex As Integer
            ' Only the first selected index is used, and its item text, the ID filled in by
            ' FillDataToListView1, becomes the book ID.
            selectedIndex = ListView1.SelectedIndices.Item(0)
            ListView_BookID = Val(ListView1.Items(selectedIndex).SubItems(0).Text)
            Dim myparameter11 As New SqlClient.SqlParameter("@StudentsSID1", SqlDbType.Int)
            Dim myparameter21 As New SqlClient.SqlParameter("@ListView_BookID1", SqlDbType.Int)
            myparameter11.Value = StudentsSID
            myparameter21.Value = ListView_BookID
            Dim strlend As String
            ' Lend is called through an Exec batch with named parameters, so the command keeps its
            ' default text type.
            strlend = "Exec Lend @SID=@StudentsSID1,@ID=@ListView_BookID1"
            Dim mycmdzx As New SqlClient.SqlCommand(strlend, mycon)
            mycmdzx.Parameters.Add(myparameter11)
            mycmdzx.Parameters.Add(myparameter21)
            ' Lend is expected to take the book off the available list, since the refills below
            ' show its effect on both lists.
            mycmdzx.ExecuteNonQuery()

            '重新在listview控件上填充数据
            FillDataToListView2()
            '重新在listview控件上填充数据
            FillDataToListView1()

            ' FillDataToListView1 has already closed mycon, so this Close does nothing, and the
            ' plain Open that follows works because it starts from a closed connection.
            mycon.Close()

            '现在向Book_HisTory表中插入新的采纳书的数据
            mycon.Open()
            ' New parameter objects are made because a SqlParameter that already belongs to one
            ' command cannot be added to another.
            Dim myparameter41 As New SqlClient.SqlParameter("@StudentsSID1", SqlDbType.Int)
            Dim myparameter51 As New SqlClient.SqlParameter("@ListView_BookID1", SqlDbType.Int)
            myparameter41.Value = StudentsSID
            myparameter51.Value = ListView_BookID
            Dim str22 As String = "Exec Book_HisTory_Insert @SID=@StudentsSID1,@ID=@Listview_BookID1"
            Dim mycmdd As New SqlClient.SqlCommand(str22, mycon)
            mycmdd.Parameters.Add(myparameter41)
            mycmdd.Parameters.Add(myparameter51)
            mycmdd.ExecuteNonQuery()
            mycon.Close()
            ' Success is shown only once the history row is written too.
            MessageBox.Show("借阅成功!", "恭喜", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            ' Failures here only show a message, and a Lend that has already run stays applied
            ' even if the history call fails.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returning follows the lending steps: the SID lookup, guihuan for the selected borrowed book,
    ''' a refill of both lists, then Book_HisTory_Update.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '用对话框来确定是否选择了要进行归还的项目
        If CheckButton3() = False Then
            MessageBox.Show("请选种你要归还的书籍", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        '获取SID，用来作为存储过程的参数
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim mycmd2 As New SqlClient.SqlCommand("Select SID From Students Where " + "Sno=@Sno", mycon)
            mycmd2.Parameters.AddWithValue("@Sno", TextBox1.Text)
            Dim myreader2 As SqlClient.SqlDataReader = mycmd2.ExecuteReader
            Do While myreader2.Read
                StudentsSID = Val(myreader2.Item("SID"))
            Loop
            mycon.Close()
            myreader2.Close()
        Catch ex As Exception
            ' StudentsSID may still hold an earlier reader's SID, so nothing is returned.
            mycon.Close()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        'Bookjieyue表中归还，就是flag转变成 “0”
        Dim selectedIndex As Integer
        ' This runs outside any Try; CheckButton3 has already made sure that index 0 exists.
        selectedIndex = ListView2.SelectedIndices.Item(0)
        ' Column 0 of ListView2 holds the ID from S_BS_Book, which is passed to guihuan as @ID.
        ListView_BookID = Val(ListView2.Items(selectedIndex).SubItems(0).Text)
        Try
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            Dim myparameter1 As New SqlClient.SqlParameter("@StudentsSID1", SqlDbType.Int)
            Dim myparameter2 As New SqlClient.SqlParameter("@ListView_bookID1", SqlDbType.Int)
            myparameter1.Value = StudentsSID
            myparameter2.Value = ListView_BookID

            Dim strReturn As String
            strReturn = "Exec guihuan @SID=@StudentsSID1,@ID=@ListView_BookID1"
            Dim mycmdRes As New SqlClient.SqlCommand(strReturn, mycon)
            mycmdRes.Parameters.Add(myparameter1)
            mycmdRes.Parameters.Add(myparameter2)
            mycmdRes.ExecuteNonQuery()

            '重新在listview控件上填充数据
            FillDataToListView1()
            '重新在listview控件上填充数据
            FillDataToListView2()
            ' Just as in lending, the refills leave mycon closed, and the Open below depends on
            ' that.
            mycon.Close()

            'Book_HisTory中插入新的数据
            mycon.Open()
            Dim myparameter5 As New SqlClient.SqlParameter("@StudentsSID1", SqlDbType.Int)
            Dim myparameter6 As New SqlClient.SqlParameter("@ListView_BookID1", SqlDbType.Int)
            myparameter5.Value = StudentsSID
            myparameter6.Value = ListView_BookID
            Dim str2 As String = "Exec Book_HisTory_Update @SID=@StudentsSID1,@ID=@ListView_BookID1"
            Dim mycmd2 As New SqlClient.SqlCommand(str2, mycon)
            mycmd2.Parameters.Add(myparameter5)
            mycmd2.Parameters.Add(myparameter6)
            mycmd2.ExecuteNonQuery()
            mycon.Close()
            ' The thanks message appears only after both the return and the history update have
            ' run without error.
            MessageBox.Show("归还成功，谢谢使用！", "提醒", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label2.Text = "当前时间:" + Now()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Asc of the typed character equals Keys.Enter when Return is pressed, so Enter runs the
        ' same lookup as clicking Button1.
        If Asc(e.KeyChar) = Keys.Enter Then
            Button1.PerformClick()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Any edit makes the shown loans stale, so the lower list is cleared and both actions wait
        ' for a new lookup.
        Me.ListView2.Items.Clear()
        Me.Button2.Enabled = False
        Me.Button3.Enabled = False
    End Sub

End Class
