Partial Class Lend_HisTory
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.Text = "读者学号"
        Me.TextBox1.Location = New System.Drawing.Point(130, 24)
        Me.TextBox1.Size = New System.Drawing.Size(140, 21)
        Me.TextBox1.TabIndex = 0
        Me.Button1.Location = New System.Drawing.Point(290, 22)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "查询"
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {New System.Windows.Forms.ColumnHeader With {.Text = "书籍编号", .Width = 80}, New System.Windows.Forms.ColumnHeader With {.Text = "书籍名称", .Width = 80}, New System.Windows.Forms.ColumnHeader With {.Text = "借阅时间", .Width = 130}, New System.Windows.Forms.ColumnHeader With {.Text = "归还时间", .Width = 130}})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(24, 64)
        Me.ListView1.Size = New System.Drawing.Size(440, 220)
        Me.ListView1.TabIndex = 2
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.Button2.Location = New System.Drawing.Point(389, 300)
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "退出"
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(488, 340)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Button1, Me.ListView1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Lend_HisTory"
        Me.Text = "查看借阅历史"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
