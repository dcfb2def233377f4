Partial Class AdminAdd
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(40, 40)
        Me.Label1.Size = New System.Drawing.Size(80, 23)
        Me.Label1.Text = "管理员名称"
        Me.TextBox1.Location = New System.Drawing.Point(140, 40)
        Me.TextBox1.Size = New System.Drawing.Size(140, 21)
        Me.TextBox1.TabIndex = 0
        Me.Label2.Location = New System.Drawing.Point(40, 88)
        Me.Label2.Size = New System.Drawing.Size(80, 23)
        Me.Label2.Text = "密    码"
        Me.TextBox2.Location = New System.Drawing.Point(140, 88)
        Me.TextBox2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox2.Size = New System.Drawing.Size(140, 21)
        Me.TextBox2.TabIndex = 1
        Me.Button1.Location = New System.Drawing.Point(60, 144)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "增加"
        Me.Button2.Location = New System.Drawing.Point(180, 144)
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "取消"
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(320, 200)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "AdminAdd"
        Me.Text = "增加管理员"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
