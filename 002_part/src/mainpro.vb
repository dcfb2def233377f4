' Builds the administrator's main menu window. On load it puts the value of ad into the title bar.
' Each menu handler opens one task form (books, readers, borrowing, queries, administrators or
' lending history) or shows an about box. The handlers share no state: each click creates a fresh
' form, centers it and shows it without blocking, so the menu stays usable and repeated clicks
' open separate windows.
Option Strict Off
Option Explicit On 
Public Class mainpro
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
         
    End Sub

    Private Sub mainpro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ad is read only here, when the form loads, so a later change to it does not update the
        ' title. With Option Strict Off, the + operator joins the pieces as text.
        Me.Text = "管理员：" + ad + "  登陆"
    End Sub
    '增加书籍管理
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim newfrm As New BookAdd
        ' StartPosition is set before Show because it only decides where the window first appears.
        ' Every menu handler below follows the same create, position and show pattern.
        newfrm.StartPosition = FormStartPosition.CenterScreen
        ' Show returns at once, so this handler ends while the new form stays open on its own,
        ' independent of the menu.
        newfrm.Show()
    End Sub
    '维护书籍信息
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim newfrm As New BookMaintenance
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub
    '添加读者信息
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Dim newfrm As New ReaderAdd
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim newfrm As New ReaderMaintenance
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim newfrm As New Bookjieyue
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Dim newfrm As New Book_Select
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()

    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Dim newfrm As New Reader_Select
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim newfrm As New AdminMaintenance
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Dim newfrm As New AdminAdd
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim newfrm As New Lend_HisTory
        newfrm.StartPosition = FormStartPosition.CenterScreen
        newfrm.Show()
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        ' x is a row of asterisks wrapped in line breaks. Placing it before and after y frames the
        ' message between two rules.
        Dim x As String = vbCrLf + "**********************************" + vbCrLf
        Dim y As String = "    欢迎使用　版权所有　盗版不究哦　　　 " + vbCrLf + "                  当前版本:1.0                 "
        ' vbInformation selects the information icon, and the third argument becomes the dialog's
        ' caption.
        MsgBox(x + y + x, vbInformation, "关于我")
    End Sub
End Class
