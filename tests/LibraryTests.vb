''' <summary>
''' xUnit tests that drive the forms and Module1.Main against the database and check what the user
''' would see. Each test prepares rows through Sql, opens a form with Open or runs Main, and passes
''' the click or typing to Answer. The list that Answer returns holds one title|text string for each
''' window or message shown, in order. The optional Action(Of Form) arguments to Answer go with
''' those windows in the same order.
''' </summary>
Public Class LibraryTests
    Public Sub New()
        ' xUnit makes a new instance for every test, so DbUp runs before each one.
        DbUp()
    End Sub

    ' A book straight into the database, on the shelf (flag 1) or lent out (flag 0); returns its ID.
    Shared Function AddBook(ByVal name As String, ByVal flag As Integer) As Integer
        ' The ID is the row count plus 1000, so with 5 books the first call gives 1005 and the
        ' next 1006, as long as rows are only added.
        Dim id As Integer = CInt(Sql("select Count(*) from Book")) + 1000
        ' The values follow the table's column order, ending with the flag.
        Sql("insert into Book values(@p0,@p1,'作者','出版社',9.5,'2020-01-01',@p2)", id, name, flag)
        Return id
    End Function

    <Fact> Sub StartListsAdministratorsAndLoginOpensMainWindowTitledWithTheName()
        Sql("insert into Administrator values('zhao',@p0)", HashPassword("pw"))
        Dim frm As login = Nothing
        Dim names As New List(Of Object)
        Dim trayEnabled As Boolean
        ' The handlers go with the windows in the order of the expected list: the first fills in
        ' the login form, Nothing is given for the success message, and the third ends the main
        ' window through the login form's exit item.
        Dim seen As List(Of String) = Answer(AddressOf Module1.Main,
            New Action(Of Form)(Sub(f)
                                    frm = CType(f, login)
                                    names.AddRange(frm.ComboBox1.Items.Cast(Of Object)())
                                    frm.ComboBox1.SelectedItem = "zhao"
                                    frm.TextBox1.Text = "pw"
                                    frm.Button1.PerformClick()
                                    ' This is read inside the handler, while the login form is
                                    ' still open, to show that the tray menu is enabled after a
                                    ' successful login.
                                    trayEnabled = frm.书籍借阅管理ToolStripMenuItem.Enabled
                                End Sub),
            Nothing,
            New Action(Of Form)(Sub(f) frm.退出系统ToolStripMenuItem.PerformClick()))
        Assert.Contains("admin", names)
        Assert.Contains("zhao", names)
        Assert.True(trayEnabled)
        Assert.Equal({"请登陆…|", "提醒|恭喜你登陆成功!", "管理员：zhao  登陆|"}, seen)
    End Sub

    <Fact> Sub DatabaseDownOrCancelEndsTheProgramWithoutMainWindow()
        ' Port 1 with a two-second timeout makes the connection fail fast.
        mycon.ConnectionString = "Data Source=127.0.0.1,1;Connect Timeout=2;User ID=sa;Password=sa"
        ' Only the message box is answered: the login window is left for the program to end.
        Dim onlyMessage As New Action(Of Form)(Sub(f) If TypeOf f IsNot login Then f.Close())
        Dim seen As List(Of String) = Answer(AddressOf Module1.Main, onlyMessage, onlyMessage)
        ' The working connection is restored before any assertion, so a failed assertion cannot
        ' leave later tests without a database.
        DbUp()
        Assert.Contains(seen, Function(s) s.StartsWith("提醒|数据库错误！"))
        Assert.DoesNotContain(seen, Function(s) s.StartsWith("管理员："))
        ' Cancelling shows only the login window's own title and no main window.
        seen = Answer(AddressOf Module1.Main, New Action(Of Form)(Sub(f) CType(f, login).Button2.PerformClick()))
        Assert.Equal({"请登陆…|"}, seen)
    End Sub
    <Fact> Sub LoginRefusesEmptyAndWrongPasswordsAndShowsHelp()
        Dim f As login = Open(Of login)()
        Assert.Equal({"提醒|用户名或密码不能为空"}, Answer(AddressOf f.Button1.PerformClick))
        ' The first two wrong passwords each give the retry message and empty the box.
        For i As Integer = 1 To 2
            f.TextBox1.Text = "wrong"
            Assert.Equal({"提醒|密码错误!请重新输入！"}, Answer(AddressOf f.Button1.PerformClick))
            Assert.Equal("", f.TextBox1.Text)
        Next
        ' The third wrong password locks the form, disabling both the button and the tray menu
        ' item.
        f.TextBox1.Text = "wrong"
        Assert.Contains("3次输入错误密码", Answer(AddressOf f.Button1.PerformClick).Single())
        Assert.False(f.Button1.Enabled)
        Assert.False(f.书籍借阅管理ToolStripMenuItem.Enabled)
        Assert.Contains("系统默认用户名为：admin", Answer(AddressOf f.Button3.PerformClick).Single())
    End Sub

    ''' <summary>
    ''' The titles follow the same order as the menu item arrays in both menu tests, index for
    ''' index.
    ''' </summary>
    Shared ReadOnly Titles As String() = {"管理员维护", "增加管理员", "增加读者信息", "读者信息维护", "查看借阅历史", "新增书籍", "书籍信息维护", "书籍借出与归还", "书籍信息查询", "读者信息查询"}

    <Fact> Sub MainWindowMenusOpenTheirScreens()
        Dim f As mainpro = Open(Of mainpro)()
        Dim items As MenuItem() = {f.MenuItem3, f.MenuItem18, f.MenuItem9, f.MenuItem10, f.MenuItem11, f.MenuItem4, f.MenuItem5, f.MenuItem15, f.MenuItem16, f.MenuItem17}
        For i As Integer = 0 To items.Length - 1
            Assert.Contains(Titles(i) & "|", Answer(AddressOf items(i).PerformClick))
        Next
        Assert.Contains("当前版本:1.0", Answer(AddressOf f.MenuItem19.PerformClick).Single())
    End Sub

    <Fact> Sub TrayMenuOpensTheSameScreensAfterLogin()
        Dim f As login = Open(Of login)()
        f.TextBox1.Text = "admin"
        Answer(AddressOf f.Button1.PerformClick)
        Dim items As ToolStripMenuItem() = {f.管理员维护ToolStripMenuItem, f.添加管理员ToolStripMenuItem, f.增加读者信息ToolStripMenuItem, f.读者信息维护ToolStripMenuItem, f.查看借阅历史ToolStripMenuItem, f.新增书籍管理ToolStripMenuItem, f.书籍信息维护ToolStripMenuItem, f.书籍借阅管理ToolStripMenuItem, f.书籍信息查询ToolStripMenuItem, f.读者信息查询ToolStripMenuItem}
        For i As Integer = 0 To items.Length - 1
            Assert.Contains(Titles(i) & "|", Answer(AddressOf items(i).PerformClick))
        Next
        Assert.Contains("当前版本:1.0", Answer(AddressOf f.关于系统ToolStripMenuItem.PerformClick).Single())
    End Sub

    <Fact> Sub BookAddAddsBooksWithTheNextIdOnTheShelf()
        Dim f As BookAdd = Open(Of BookAdd)()
        ' Adding 2000 keeps these IDs clear of the ones from AddBook. The second insert stores
        ' last - 1 after last, so the highest ID is last and the two saves must get last + 1 and
        ' last + 2.
        Dim last As Integer = CInt(Sql("select Count(*) from Book")) + 2000
        Sql("insert into Book values(@p0,'末','作者','出版社',1,'2020-01-01',0)", last)
        ' A lower ID stored after the highest one: the new ID still follows the highest.
        Sql("insert into Book values(@p0,'前','作者','出版社',1,'2020-01-01',0)", last - 1)
        For Each viaEnter As Boolean In {False, True}
            f.TextBox2.Text = "新书" & viaEnter : f.TextBox3.Text = "作者" : f.TextBox4.Text = "出版社"
            f.TextBox5.Text = "12.5" : f.TextBox6.Text = "2021-03-04"
            ' Saving is tried both by pressing Enter (character 13) in the date box and by
            ' clicking the button.
            Dim seen As List(Of String) = Answer(If(viaEnter, Sub() Raise(f.TextBox6, "OnKeyPress", New KeyPressEventArgs(ChrW(13))), AddressOf f.Button1.PerformClick))
            Assert.Equal({"提醒|恭喜你，保存成功！"}, seen)
            last += 1
            ' Flag=1 checks that the new book was stored as on the shelf, with the typed price.
            Assert.Equal("新书" & viaEnter, Sql("select Name from Book where ID=@p0 and Flag=1 and Price=12.5", last))
            Assert.Equal("", f.TextBox2.Text)
        Next
    End Sub

    <Fact> Sub BookAddRefusesEachBadFieldAndClears()
        Dim f As BookAdd = Open(Of BookAdd)()
        Dim boxes As TextBox() = {f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6}
        Dim messages As String() = {"书籍名称选相不能为空!", "作者选项不能为空!", "出版社选相不能为空!", "书籍定价不能为空!", "日期选项不能为空!"}
        Dim count As Object = Sql("select Count(*) from Book")
        For i As Integer = 0 To boxes.Length - 1
            ' Every box is first given a valid value and then only box i is emptied, so each
            ' message belongs to exactly that field.
            For Each box As TextBox In boxes : box.Text = "1" : Next
            f.TextBox6.Text = "2020-01-01"
            boxes(i).Text = ""
            Assert.Equal({"提醒|" & messages(i)}, Answer(AddressOf f.Button1.PerformClick))
        Next
        f.TextBox5.Text = "abc"
        Assert.Equal({"提醒|输入的书籍定价不是整数!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox5.Text = "1" : f.TextBox6.Text = "no date"
        Assert.Equal({"提醒|输入的日期格式不正确!"}, Answer(AddressOf f.Button1.PerformClick))
        Assert.Equal("", f.TextBox6.Text)
        ' None of the refused attempts added a row.
        Assert.Equal(count, Sql("select Count(*) from Book"))
        f.Button2.PerformClick()
        Assert.True(boxes.All(Function(b) b.Text = ""))
    End Sub

    <Fact> Sub BookMaintenanceEditsAndDeletesLentOutBooks()
        Dim id As Integer = AddBook("维护", 0)
        ' An open history row, with no ReturnDate, marks the book as lent, and the update below
        ' must rename the book there too.
        Sql("insert into Book_HisTory (BookID, BookName, SID, LendDate) values(@p0,'维护',1,GETDATE())", id)
        Dim f As BookMaintenance = Open(Of BookMaintenance)()
        Assert.DoesNotContain("新书False", f.ComboBox1.Items.Cast(Of String)())
        Answer(Sub() f.ComboBox1.SelectedItem = "维护")
        Assert.Equal("作者", f.TextBox1.Text)
        Dim found As Integer
        Assert.Empty(Answer(Sub() found = f.GetID("维护", "Book")))
        Assert.Equal(id, found)
        f.ComboBox1.Text = "维护二" : f.TextBox2.Text = "新出版社"
        ' An update of a lent book reports twice, once for Book and once for Book_HisTory.
        Assert.Equal({"恭喜|更新成功！", "提醒|在Book_HisTory中更改也成功了!"}, Answer(AddressOf f.Button1.PerformClick))
        Assert.Equal("新出版社", Sql("select Publisher from Book where ID=@p0 and Name='维护二'", id))
        Assert.Equal("维护二", Sql("select BookName from Book_HisTory where BookID=@p0", id))
        f.TextBox3.Text = "abc"
        Assert.Equal({"提醒|书籍选项必须为数字!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox1.Text = ""
        Assert.Equal({"提醒|作者选项不能为空!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox1.Text = "作者"
        Assert.Equal({"恭喜|删除成功！"}, Answer(AddressOf f.Button2.PerformClick))
        Assert.Equal(0, Sql("select Count(*) from Book where ID=@p0", id))
        Assert.DoesNotContain("维护二", f.ComboBox1.Items.Cast(Of String)())
    End Sub
    <Fact> Sub BookjieyueLendsAndReturnsBooks()
        Dim id As Integer = AddBook("借阅书", 1)
        AddBook("另一本", 1)
        Sql("insert into Students (Sno,Name,RemainNumber) values('J001','读者',1)")
        Dim f As Bookjieyue = Open(Of Bookjieyue)()
        Dim shelf As Func(Of List(Of String)) = Function() f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(x) x.Text).ToList()
        Assert.Contains(CStr(id), shelf())
        Assert.Equal({"提醒|输入的学号选项不能为空!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox1.Text = "nobody"
        Assert.Equal({"提醒|数据库里面没有该学生的信息!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox1.Text = "J001"
        Assert.Empty(Answer(AddressOf f.Button1.PerformClick))
        Assert.Equal({"提醒|请选中你要借阅的书籍!"}, Answer(AddressOf f.Button2.PerformClick))
        f.ListView1.Items(shelf().IndexOf(CStr(id))).Selected = True
        Assert.Equal({"恭喜|借阅成功!"}, Answer(AddressOf f.Button2.PerformClick))
        Assert.DoesNotContain(CStr(id), shelf())
        Dim loan As ListViewItem = f.ListView2.Items.Cast(Of ListViewItem)().Single()
        ' A fresh loan shows 30 in the fourth column; moving BeginDate back 12 days below makes it
        ' 30 - 12 = 18.
        Assert.Equal({CStr(id), "30"}, {loan.Text, loan.SubItems(3).Text})
        Assert.Equal(1, Sql("select Count(*) from Book_HisTory where BookID=@p0 and ReturnDate is null", id))
        Sql("update Loans set BeginDate=@p0 where ID=@p1", Date.Now.AddDays(-12).ToString("yyyy-MM-dd HH:mm:ss"), id)
        ' Searching again reloads the loans, so the changed BeginDate shows.
        Assert.Empty(Answer(AddressOf f.Button1.PerformClick))
        Assert.Equal("18", f.ListView2.Items(0).SubItems(3).Text)
        f.ListView1.Items(0).Selected = True
        ' The reader started with RemainNumber 1 and this loan used it up, so a second loan is
        ' refused; the return below gives it back, which is checked as 1.
        Assert.Equal({"提醒|该读者不能在借!"}, Answer(AddressOf f.Button2.PerformClick))
        Assert.Equal({"提醒|请选种你要归还的书籍"}, Answer(AddressOf f.Button3.PerformClick))
        f.ListView2.Items(0).Selected = True
        Assert.Equal({"提醒|归还成功，谢谢使用！"}, Answer(AddressOf f.Button3.PerformClick))
        Assert.Contains(CStr(id), shelf())
        Assert.Empty(f.ListView2.Items)
        Assert.Equal(1, Sql("select Count(*) from Book_HisTory where BookID=@p0 and ReturnDate is not null", id))
        Assert.Equal(1, Sql("select RemainNumber from Students where Sno='J001'"))
        f.Label2.Text = ""
        ' OnTick is protected, so it is reached by name through Raise rather than called directly.
        Raise(f.Timer1, "OnTick", EventArgs.Empty)
        Assert.StartsWith("当前时间:", f.Label2.Text)
    End Sub
End Class
