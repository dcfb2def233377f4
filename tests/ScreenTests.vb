''' <summary>
''' Drives each library screen with Open and Answer, checks the exact title|message list each click
''' yields, then reads the database through Sql to confirm what was saved, changed or removed. One
''' database lives for the whole run, so rows from earlier tests stay and each test uses its own
''' names and numbers. Search serves the three query screens.
''' </summary>
Public Class ScreenTests
    Public Sub New()
        ' DbUp starts the server only once; later calls just close mycon and restore its
        ' connection string.
        DbUp()
    End Sub

    <Fact> Sub AdminAddAddsAnAdministratorWhoCanLogIn()
        Dim f As AdminAdd = Open(Of AdminAdd)()
        f.TextBox2.Text = "pw"
        ' Fields are checked in order: a blank name is reported even with the password filled.
        Assert.Equal({"提醒|管理员名称不能为空!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox1.Text = "qian" : f.TextBox2.Text = ""
        Assert.Equal({"提醒|密码不能为空!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox2.Text = "pw"
        Assert.Equal({"提醒|恭喜你，保存成功！"}, Answer(AddressOf f.Button1.PerformClick))
        Assert.Equal("", f.TextBox1.Text)
        ' The stored password must differ from the typed one, yet login below still has to accept
        ' it.
        Assert.NotEqual("pw", Sql("select Password from Administrator where Name='qian'"))
        f.TextBox1.Text = "qian" : f.TextBox2.Text = "pw"
        ' Adding the same name again must not report success, and unlike a save it leaves the name
        ' box filled.
        Assert.DoesNotContain("恭喜", Answer(AddressOf f.Button1.PerformClick).Single())
        Assert.Equal("qian", f.TextBox1.Text)
        Dim login As login = Open(Of login)()
        login.ComboBox1.SelectedItem = "qian"
        login.TextBox1.Text = "pw"
        Assert.Equal({"提醒|恭喜你登陆成功!"}, Answer(AddressOf login.Button1.PerformClick))
        Assert.Equal("qian", ad)
    End Sub

    <Fact> Sub AdminMaintenanceChangesThePasswordAndDeletes()
        ' HashPassword stores the password in the form the screen compares against, so
        ' PasswordMatches can check the update.
        Sql("insert into Administrator values('sun',@p0)", HashPassword("old"))
        Dim f As AdminMaintenance = Open(Of AdminMaintenance)()
        Assert.Equal({"提醒|请选择管理员!"}, Answer(AddressOf f.Button1.PerformClick))
        f.ComboBox1.SelectedItem = "sun"
        Assert.Equal({"提醒|密码不能为空!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox1.Text = "new"
        Assert.Equal({"恭喜|修改成功！"}, Answer(AddressOf f.Button1.PerformClick))
        Assert.True(PasswordMatches("new", Sql("select Password from Administrator where Name='sun'")))
        ' sun is selected again so the delete acts on it whatever the update left selected.
        f.ComboBox1.SelectedItem = "sun"
        Assert.Equal({"恭喜|删除成功！"}, Answer(AddressOf f.Button2.PerformClick))
        Assert.Equal(0, Sql("select Count(*) from Administrator where Name='sun'"))
        Assert.DoesNotContain("sun", f.ComboBox1.Items.Cast(Of String)())
    End Sub

    <Fact> Sub ReaderAddAddsAReaderWhoCanBorrow()
        Dim f As ReaderAdd = Open(Of ReaderAdd)()
        Dim messages As String() = {"学号选项不能为空!", "姓名选项不能为空!", "可借书数不能为空!"}
        Dim boxes As TextBox() = {f.TextBox1, f.TextBox2, f.TextBox3}
        ' Each pass fills all three boxes with 2 and blanks one; for i = 1 that is TextBox2,
        ' expecting messages(1), so message order must follow box order.
        For i As Integer = 0 To 2
            For Each box As TextBox In boxes : box.Text = "2" : Next
            boxes(i).Text = ""
            Assert.Equal({"提醒|" & messages(i)}, Answer(AddressOf f.Button1.PerformClick))
        Next
        f.TextBox1.Text = "R001" : f.TextBox2.Text = "李" : f.TextBox3.Text = "x"
        Assert.Equal({"提醒|输入的可借书数不是整数!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox3.Text = "2"
        Assert.Equal({"提醒|恭喜你，保存成功！"}, Answer(AddressOf f.Button1.PerformClick))
        Dim id As Integer = LibraryTests.AddBook("读者借", 1)
        Dim lend As Bookjieyue = Open(Of Bookjieyue)()
        lend.TextBox1.Text = "R001"
        Answer(AddressOf lend.Button1.PerformClick)
        ' Button1 has filled ListView1 for R001; the row whose first column is the book id is
        ' picked.
        lend.ListView1.Items.Cast(Of ListViewItem)().First(Function(x) x.Text = CStr(id)).Selected = True
        Assert.Equal({"恭喜|借阅成功!"}, Answer(AddressOf lend.Button2.PerformClick))
        ' The reader was saved with 2 allowed; one loan leaves 1.
        Assert.Equal(1, Sql("select RemainNumber from Students where Sno='R001'"))
    End Sub

    <Fact> Sub ReaderMaintenanceUpdatesAndDeletes()
        Sql("insert into Students (Sno,Name,RemainNumber) values('M001','周',3)")
        Dim f As ReaderMaintenance = Open(Of ReaderMaintenance)()
        Assert.Equal({"提醒|请选择读者!"}, Answer(AddressOf f.Button1.PerformClick))
        ' Selection runs inside Answer because the screen reacts to it, filling TextBox1 with the
        ' stored name.
        Answer(Sub() f.ComboBox1.SelectedItem = "M001")
        Assert.Equal("周", f.TextBox1.Text)
        f.TextBox2.Text = "x"
        Assert.Equal({"提醒|可借书数必须为数字!"}, Answer(AddressOf f.Button1.PerformClick))
        f.TextBox1.Text = "周二" : f.TextBox2.Text = "5"
        Assert.Equal({"恭喜|更新成功！"}, Answer(AddressOf f.Button1.PerformClick))
        ' The query filters on both the new name and the count, so both edits must have been
        ' written.
        Assert.Equal(5, Sql("select RemainNumber from Students where Sno='M001' and Name='周二'"))
        Assert.Equal({"恭喜|删除成功！"}, Answer(AddressOf f.Button2.PerformClick))
        Assert.Equal(0, Sql("select Count(*) from Students where Sno='M001'"))
    End Sub

    ' Types into a search screen, clicks 查询, and returns the first column of each row listed.
    Shared Function Search(ByVal f As Form, ByVal text As String, ByRef seen As List(Of String)) As List(Of String)
        f.Controls.OfType(Of TextBox)().Single().Text = text
        ' Messages come back through seen while the return carries the listed rows, so callers
        ' check both from one search.
        seen = Answer(AddressOf f.Controls.OfType(Of Button)().First(Function(b) b.Text = "查询").PerformClick)
        Return f.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().Select(Function(x) x.Text).ToList()
    End Function

    <Fact> Sub LendHistoryListsAReadersLoans()
        Sql("insert into Students (Sno,Name,RemainNumber) values('H001','吴',3)")
        Dim id As Integer = LibraryTests.AddBook("历史书", 1)
        ' The loan and its history row are made through database procedures, with the reader's SID
        ' looked up from the Sno.
        Sql("exec Lend @SID=@p0, @ID=@p1", Sql("select SID from Students where Sno='H001'"), id)
        Sql("exec Book_HisTory_Insert @SID=@p0, @ID=@p1", Sql("select SID from Students where Sno='H001'"), id)
        Dim f As Lend_HisTory = Open(Of Lend_HisTory)()
        Dim seen As List(Of String) = Nothing
        Assert.Equal({CStr(id)}, Search(f, "H001", seen))
        Assert.Equal("历史书", f.ListView1.Items(0).SubItems(1).Text)
        ' No match returns an empty list and reports it in a window; an empty box gets a different
        ' message.
        Assert.Empty(Search(f, "nobody", seen))
        Assert.Equal({"提醒|没有该学号的借阅记录!"}, seen)
        Search(f, "", seen)
        Assert.Equal({"提醒|输入的学号选项不能为空!"}, seen)
    End Sub

    <Fact> Sub BookSelectFindsBooksByName()
        Dim id As Integer = LibraryTests.AddBook("查询之书", 1)
        Dim f As Book_Select = Open(Of Book_Select)()
        Dim seen As List(Of String) = Nothing
        ' A fragment from inside the title still finds the book.
        Assert.Equal({CStr(id)}, Search(f, "询之", seen))
        Assert.Empty(Search(f, "没有这本", seen))
        Assert.Equal({"提醒|没有找到该书籍!"}, seen)
    End Sub

    <Fact> Sub ReaderSelectFindsByStudentNumberOrName()
        Sql("insert into Students (Sno,Name,RemainNumber) values('Q001','郑',3)")
        Dim f As Reader_Select = Open(Of Reader_Select)()
        Dim seen As List(Of String) = Nothing
        Assert.Equal({"Q001"}, Search(f, "Q001", seen))
        Assert.Equal({"Q001"}, Search(f, "郑", seen))
        Assert.Empty(Search(f, "nobody", seen))
        Assert.Equal({"提醒|没有找到该读者!"}, seen)
    End Sub
End Class
