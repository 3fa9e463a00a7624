<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductOutMsgbox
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.CancleButton = New System.Windows.Forms.Button
        Me.OutNumTextBox = New System.Windows.Forms.TextBox
        Me.PriceOutTextBox = New System.Windows.Forms.TextBox
        Me.SubmitButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "产品名称："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "出库价格："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "出库数量："
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(79, 9)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(29, 12)
        Me.NameLabel.TabIndex = 12
        Me.NameLabel.Text = "Name"
        '
        'CancleButton
        '
        Me.CancleButton.Location = New System.Drawing.Point(82, 86)
        Me.CancleButton.Name = "CancleButton"
        Me.CancleButton.Size = New System.Drawing.Size(67, 25)
        Me.CancleButton.TabIndex = 11
        Me.CancleButton.Text = "取消"
        Me.CancleButton.UseVisualStyleBackColor = True
        '
        'OutNumTextBox
        '
        Me.OutNumTextBox.Location = New System.Drawing.Point(81, 58)
        Me.OutNumTextBox.Name = "OutNumTextBox"
        Me.OutNumTextBox.Size = New System.Drawing.Size(68, 21)
        Me.OutNumTextBox.TabIndex = 10
        '
        'PriceOutTextBox
        '
        Me.PriceOutTextBox.Location = New System.Drawing.Point(81, 29)
        Me.PriceOutTextBox.Name = "PriceOutTextBox"
        Me.PriceOutTextBox.Size = New System.Drawing.Size(68, 21)
        Me.PriceOutTextBox.TabIndex = 9
        '
        'SubmitButton
        '
        Me.SubmitButton.Location = New System.Drawing.Point(11, 86)
        Me.SubmitButton.Name = "SubmitButton"
        Me.SubmitButton.Size = New System.Drawing.Size(65, 25)
        Me.SubmitButton.TabIndex = 8
        Me.SubmitButton.Text = "确认"
        Me.SubmitButton.UseVisualStyleBackColor = True
        '
        'ProductOutMsgbox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(158, 118)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CancleButton)
        Me.Controls.Add(Me.OutNumTextBox)
        Me.Controls.Add(Me.PriceOutTextBox)
        Me.Controls.Add(Me.SubmitButton)
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "ProductOutMsgbox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ProductOutMsgbox"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CancleButton As System.Windows.Forms.Button
    Friend WithEvents OutNumTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PriceOutTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SubmitButton As System.Windows.Forms.Button
End Class
