<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseConfig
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
    '请不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DatabaseAddressLabel = New System.Windows.Forms.Label
        Me.DatabaseAddressTextBox = New System.Windows.Forms.TextBox
        Me.TestConnectButton = New System.Windows.Forms.Button
        Me.DatabaseNameTextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DatabaseUserTextBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.DatabasePasswordTextBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.SaveButton = New System.Windows.Forms.Button
        Me.CreateDatabaseButton = New System.Windows.Forms.Button
        Me.CreateTableButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'DatabaseAddressLabel
        '
        Me.DatabaseAddressLabel.AutoSize = True
        Me.DatabaseAddressLabel.Location = New System.Drawing.Point(59, 55)
        Me.DatabaseAddressLabel.Name = "DatabaseAddressLabel"
        Me.DatabaseAddressLabel.Size = New System.Drawing.Size(77, 12)
        Me.DatabaseAddressLabel.TabIndex = 0
        Me.DatabaseAddressLabel.Text = "数据库地址："
        '
        'DatabaseAddressTextBox
        '
        Me.DatabaseAddressTextBox.Location = New System.Drawing.Point(131, 52)
        Me.DatabaseAddressTextBox.Name = "DatabaseAddressTextBox"
        Me.DatabaseAddressTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DatabaseAddressTextBox.TabIndex = 1
        '
        'TestConnectButton
        '
        Me.TestConnectButton.Location = New System.Drawing.Point(131, 235)
        Me.TestConnectButton.Name = "TestConnectButton"
        Me.TestConnectButton.Size = New System.Drawing.Size(82, 35)
        Me.TestConnectButton.TabIndex = 2
        Me.TestConnectButton.Text = "测试连接"
        Me.TestConnectButton.UseVisualStyleBackColor = True
        '
        'DatabaseNameTextBox
        '
        Me.DatabaseNameTextBox.Location = New System.Drawing.Point(131, 89)
        Me.DatabaseNameTextBox.Name = "DatabaseNameTextBox"
        Me.DatabaseNameTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DatabaseNameTextBox.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "数据库名称："
        '
        'DatabaseUserTextBox
        '
        Me.DatabaseUserTextBox.Location = New System.Drawing.Point(131, 124)
        Me.DatabaseUserTextBox.Name = "DatabaseUserTextBox"
        Me.DatabaseUserTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DatabaseUserTextBox.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(59, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "数据库用户："
        '
        'DatabasePasswordTextBox
        '
        Me.DatabasePasswordTextBox.Location = New System.Drawing.Point(131, 167)
        Me.DatabasePasswordTextBox.Name = "DatabasePasswordTextBox"
        Me.DatabasePasswordTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DatabasePasswordTextBox.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(59, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "数据库密码："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(59, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "数据库配置状态"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(220, 235)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(82, 35)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "保存配置"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CreateDatabaseButton
        '
        Me.CreateDatabaseButton.Location = New System.Drawing.Point(42, 194)
        Me.CreateDatabaseButton.Name = "CreateDatabaseButton"
        Me.CreateDatabaseButton.Size = New System.Drawing.Size(171, 35)
        Me.CreateDatabaseButton.TabIndex = 11
        Me.CreateDatabaseButton.Text = "创建数据库及表"
        Me.CreateDatabaseButton.UseVisualStyleBackColor = True
        '
        'CreateTableButton
        '
        Me.CreateTableButton.Location = New System.Drawing.Point(278, 194)
        Me.CreateTableButton.Name = "CreateTableButton"
        Me.CreateTableButton.Size = New System.Drawing.Size(100, 34)
        Me.CreateTableButton.TabIndex = 12
        Me.CreateTableButton.Text = "创建表"
        Me.CreateTableButton.UseVisualStyleBackColor = True
        '
        'DatabaseConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 312)
        Me.Controls.Add(Me.CreateTableButton)
        Me.Controls.Add(Me.CreateDatabaseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.DatabasePasswordTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DatabaseUserTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DatabaseNameTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TestConnectButton)
        Me.Controls.Add(Me.DatabaseAddressTextBox)
        Me.Controls.Add(Me.DatabaseAddressLabel)
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Name = "DatabaseConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DatabaseConfig"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DatabaseAddressLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TestConnectButton As System.Windows.Forms.Button
    Friend WithEvents DatabaseNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DatabaseUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DatabasePasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CreateDatabaseButton As System.Windows.Forms.Button
    Friend WithEvents CreateTableButton As System.Windows.Forms.Button
End Class
