<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasswordManage
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.EditSubmitButton = New System.Windows.Forms.Button()
        Me.NewPasswordTextBox2 = New System.Windows.Forms.TextBox()
        Me.NewPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.OldPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'EditSubmitButton
        '
        Me.EditSubmitButton.Location = New System.Drawing.Point(126, 143)
        Me.EditSubmitButton.Name = "EditSubmitButton"
        Me.EditSubmitButton.Size = New System.Drawing.Size(80, 33)
        Me.EditSubmitButton.TabIndex = 13
        Me.EditSubmitButton.Text = "确认修改"
        Me.EditSubmitButton.UseVisualStyleBackColor = True
        '
        'NewPasswordTextBox2
        '
        Me.NewPasswordTextBox2.Location = New System.Drawing.Point(126, 101)
        Me.NewPasswordTextBox2.Name = "NewPasswordTextBox2"
        Me.NewPasswordTextBox2.Size = New System.Drawing.Size(108, 21)
        Me.NewPasswordTextBox2.TabIndex = 12
        Me.NewPasswordTextBox2.UseSystemPasswordChar = True
        '
        'NewPasswordTextBox
        '
        Me.NewPasswordTextBox.Location = New System.Drawing.Point(126, 69)
        Me.NewPasswordTextBox.Name = "NewPasswordTextBox"
        Me.NewPasswordTextBox.Size = New System.Drawing.Size(108, 21)
        Me.NewPasswordTextBox.TabIndex = 11
        Me.NewPasswordTextBox.UseSystemPasswordChar = True
        '
        'OldPasswordTextBox
        '
        Me.OldPasswordTextBox.Location = New System.Drawing.Point(126, 34)
        Me.OldPasswordTextBox.Name = "OldPasswordTextBox"
        Me.OldPasswordTextBox.Size = New System.Drawing.Size(108, 21)
        Me.OldPasswordTextBox.TabIndex = 10
        Me.OldPasswordTextBox.UseSystemPasswordChar = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "确认新密码："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "新密码："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "当前密码："
        '
        'PasswordManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 195)
        Me.Controls.Add(Me.EditSubmitButton)
        Me.Controls.Add(Me.NewPasswordTextBox2)
        Me.Controls.Add(Me.NewPasswordTextBox)
        Me.Controls.Add(Me.OldPasswordTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "PasswordManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PasswordManage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EditSubmitButton As System.Windows.Forms.Button
    Friend WithEvents NewPasswordTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents NewPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OldPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
