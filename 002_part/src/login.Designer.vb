Partial Class login
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 管理员管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 管理员维护ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 添加管理员ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 书籍管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新增书籍管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 书籍信息维护ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 书籍借阅管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 读者管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 增加读者信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 读者信息维护ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 查看借阅历史ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 查询管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 书籍信息查询ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 读者信息查询ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关于系统ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出系统ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Button2 As System.Windows.Forms.Button

    'Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(login))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.管理员管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.管理员维护ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.添加管理员ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.读者管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.增加读者信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.读者信息维护ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.查看借阅历史ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.书籍管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.新增书籍管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.书籍信息维护ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.书籍借阅管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.查询管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.书籍信息查询ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.读者信息查询ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.关于系统ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.退出系统ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 139)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "管理员登陆"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(124, 108)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox1.Size = New System.Drawing.Size(120, 21)
        Me.TextBox1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(42, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "密码"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(124, 52)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(42, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "姓名"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(36, 191)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "登陆"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(130, 191)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "取消"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(228, 191)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "帮助"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.管理员管理ToolStripMenuItem, Me.读者管理ToolStripMenuItem, Me.书籍管理ToolStripMenuItem, Me.查询管理ToolStripMenuItem, Me.关于系统ToolStripMenuItem, Me.退出系统ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(135, 136)
        '
        '管理员管理ToolStripMenuItem
        '
        Me.管理员管理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.管理员维护ToolStripMenuItem, Me.添加管理员ToolStripMenuItem})
        Me.管理员管理ToolStripMenuItem.Name = "管理员管理ToolStripMenuItem"
        Me.管理员管理ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.管理员管理ToolStripMenuItem.Text = "管理员管理"
        '
        '管理员维护ToolStripMenuItem
        '
        Me.管理员维护ToolStripMenuItem.Enabled = False
        Me.管理员维护ToolStripMenuItem.Name = "管理员维护ToolStripMenuItem"
        Me.管理员维护ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.管理员维护ToolStripMenuItem.Text = "管理员维护"
        '
        '添加管理员ToolStripMenuItem
        '
        Me.添加管理员ToolStripMenuItem.Enabled = False
        Me.添加管理员ToolStripMenuItem.Name = "添加管理员ToolStripMenuItem"
        Me.添加管理员ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.添加管理员ToolStripMenuItem.Text = "添加管理员"
        '
        '读者管理ToolStripMenuItem
        '
        Me.读者管理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.增加读者信息ToolStripMenuItem, Me.读者信息维护ToolStripMenuItem, Me.查看借阅历史ToolStripMenuItem})
        Me.读者管理ToolStripMenuItem.Name = "读者管理ToolStripMenuItem"
        Me.读者管理ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.读者管理ToolStripMenuItem.Text = "读者管理"
        '
        '增加读者信息ToolStripMenuItem
        '
        Me.增加读者信息ToolStripMenuItem.Enabled = False
        Me.增加读者信息ToolStripMenuItem.Name = "增加读者信息ToolStripMenuItem"
        Me.增加读者信息ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.增加读者信息ToolStripMenuItem.Text = "增加读者信息"
        '
        '读者信息维护ToolStripMenuItem
        '
        Me.读者信息维护ToolStripMenuItem.Enabled = False
        Me.读者信息维护ToolStripMenuItem.Name = "读者信息维护ToolStripMenuItem"
        Me.读者信息维护ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.读者信息维护ToolStripMenuItem.Text = "读者信息维护"
        '
        '查看借阅历史ToolStripMenuItem
        '
        Me.查看借阅历史ToolStripMenuItem.Enabled = False
        Me.查看借阅历史ToolStripMenuItem.Name = "查看借阅历史ToolStripMenuItem"
        Me.查看借阅历史ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.查看借阅历史ToolStripMenuItem.Text = "查看借阅历史"
        '
        '书籍管理ToolStripMenuItem
        '
        Me.书籍管理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新增书籍管理ToolStripMenuItem, Me.书籍信息维护ToolStripMenuItem, Me.书籍借阅管理ToolStripMenuItem})
        Me.书籍管理ToolStripMenuItem.Name = "书籍管理ToolStripMenuItem"
        Me.书籍管理ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.书籍管理ToolStripMenuItem.Text = "书籍管理"
        '
        '新增书籍管理ToolStripMenuItem
        '
        Me.新增书籍管理ToolStripMenuItem.Enabled = False
        Me.新增书籍管理ToolStripMenuItem.Name = "新增书籍管理ToolStripMenuItem"
        Me.新增书籍管理ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.新增书籍管理ToolStripMenuItem.Text = "新增书籍管理"
        '
        '书籍信息维护ToolStripMenuItem
        '
        Me.书籍信息维护ToolStripMenuItem.Enabled = False
        Me.书籍信息维护ToolStripMenuItem.Name = "书籍信息维护ToolStripMenuItem"
        Me.书籍信息维护ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.书籍信息维护ToolStripMenuItem.Text = "书籍信息维护"
        '
        '书籍借阅管理ToolStripMenuItem
        '
        Me.书籍借阅管理ToolStripMenuItem.Enabled = False
        Me.书籍借阅管理ToolStripMenuItem.Name = "书籍借阅管理ToolStripMenuItem"
        Me.书籍借阅管理ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.书籍借阅管理ToolStripMenuItem.Text = "书籍借阅管理"
        '
        '查询管理ToolStripMenuItem
        '
        Me.查询管理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.书籍信息查询ToolStripMenuItem, Me.读者信息查询ToolStripMenuItem})
        Me.查询管理ToolStripMenuItem.Name = "查询管理ToolStripMenuItem"
        Me.查询管理ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.查询管理ToolStripMenuItem.Text = "查询管理"
        '
        '书籍信息查询ToolStripMenuItem
        '
        Me.书籍信息查询ToolStripMenuItem.Enabled = False
        Me.书籍信息查询ToolStripMenuItem.Name = "书籍信息查询ToolStripMenuItem"
        Me.书籍信息查询ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.书籍信息查询ToolStripMenuItem.Text = "书籍信息查询"
        '
        '读者信息查询ToolStripMenuItem
        '
        Me.读者信息查询ToolStripMenuItem.Enabled = False
        Me.读者信息查询ToolStripMenuItem.Name = "读者信息查询ToolStripMenuItem"
        Me.读者信息查询ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.读者信息查询ToolStripMenuItem.Text = "读者信息查询"
        '
        '关于系统ToolStripMenuItem
        '
        Me.关于系统ToolStripMenuItem.Name = "关于系统ToolStripMenuItem"
        Me.关于系统ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.关于系统ToolStripMenuItem.Text = "关于系统"
        '
        '退出系统ToolStripMenuItem
        '
        Me.退出系统ToolStripMenuItem.Name = "退出系统ToolStripMenuItem"
        Me.退出系统ToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.退出系统ToolStripMenuItem.Text = "退出系统"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "欢迎使用本图书管理系统"
        Me.NotifyIcon1.BalloonTipTitle = "系统提示"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "图书管理系统"
        Me.NotifyIcon1.Visible = True
        '
        'login
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(338, 234)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "请登陆…"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
