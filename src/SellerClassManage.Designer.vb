<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SellerClassManage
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ClassTreeView = New System.Windows.Forms.TreeView()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ParentIDTextBox = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ParentIDSetCheckBox = New System.Windows.Forms.CheckBox()
        Me.ClassComboBox = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ClassIDTextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.InOrderTextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ClassDescribeTextBox = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ClassSubmitButton = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ClassNameTextBox = New System.Windows.Forms.TextBox()
        Me.ClassNameLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "分类表"
        '
        'ClassTreeView
        '
        Me.ClassTreeView.Location = New System.Drawing.Point(107, 21)
        Me.ClassTreeView.Name = "ClassTreeView"
        Me.ClassTreeView.Size = New System.Drawing.Size(505, 218)
        Me.ClassTreeView.TabIndex = 2
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(107, 245)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(133, 37)
        Me.AddButton.TabIndex = 3
        Me.AddButton.Text = "添加"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'EditButton
        '
        Me.EditButton.Location = New System.Drawing.Point(280, 245)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(133, 37)
        Me.EditButton.TabIndex = 4
        Me.EditButton.Text = "修改"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(463, 245)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(133, 37)
        Me.DeleteButton.TabIndex = 5
        Me.DeleteButton.Text = "删除"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'ParentIDTextBox
        '
        Me.ParentIDTextBox.Location = New System.Drawing.Point(355, 299)
        Me.ParentIDTextBox.Name = "ParentIDTextBox"
        Me.ParentIDTextBox.ReadOnly = True
        Me.ParentIDTextBox.Size = New System.Drawing.Size(40, 21)
        Me.ParentIDTextBox.TabIndex = 40
        Me.ParentIDTextBox.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(282, 307)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "所属类别ID："
        '
        'ParentIDSetCheckBox
        '
        Me.ParentIDSetCheckBox.AutoSize = True
        Me.ParentIDSetCheckBox.Location = New System.Drawing.Point(536, 382)
        Me.ParentIDSetCheckBox.Name = "ParentIDSetCheckBox"
        Me.ParentIDSetCheckBox.Size = New System.Drawing.Size(96, 16)
        Me.ParentIDSetCheckBox.TabIndex = 38
        Me.ParentIDSetCheckBox.Text = "设置所属分类"
        Me.ParentIDSetCheckBox.UseVisualStyleBackColor = True
        '
        'ClassComboBox
        '
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.Location = New System.Drawing.Point(224, 379)
        Me.ClassComboBox.Name = "ClassComboBox"
        Me.ClassComboBox.Size = New System.Drawing.Size(296, 20)
        Me.ClassComboBox.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(153, 382)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "所属类别："
        '
        'ClassIDTextBox
        '
        Me.ClassIDTextBox.Location = New System.Drawing.Point(224, 327)
        Me.ClassIDTextBox.Name = "ClassIDTextBox"
        Me.ClassIDTextBox.ReadOnly = True
        Me.ClassIDTextBox.Size = New System.Drawing.Size(50, 21)
        Me.ClassIDTextBox.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(163, 330)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "类别ID："
        '
        'InOrderTextBox
        '
        Me.InOrderTextBox.Location = New System.Drawing.Point(224, 426)
        Me.InOrderTextBox.Name = "InOrderTextBox"
        Me.InOrderTextBox.Size = New System.Drawing.Size(76, 21)
        Me.InOrderTextBox.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(175, 429)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "排序："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(139, 308)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "当前选项为："
        '
        'ClassDescribeTextBox
        '
        Me.ClassDescribeTextBox.Location = New System.Drawing.Point(224, 456)
        Me.ClassDescribeTextBox.Multiline = True
        Me.ClassDescribeTextBox.Name = "ClassDescribeTextBox"
        Me.ClassDescribeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ClassDescribeTextBox.Size = New System.Drawing.Size(296, 58)
        Me.ClassDescribeTextBox.TabIndex = 31
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(151, 459)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "类别描述："
        '
        'ClassSubmitButton
        '
        Me.ClassSubmitButton.Enabled = False
        Me.ClassSubmitButton.Location = New System.Drawing.Point(224, 517)
        Me.ClassSubmitButton.Name = "ClassSubmitButton"
        Me.ClassSubmitButton.Size = New System.Drawing.Size(150, 30)
        Me.ClassSubmitButton.TabIndex = 29
        Me.ClassSubmitButton.Text = "确认提交"
        Me.ClassSubmitButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(153, 356)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "类别名称："
        '
        'ClassNameTextBox
        '
        Me.ClassNameTextBox.Location = New System.Drawing.Point(224, 353)
        Me.ClassNameTextBox.Name = "ClassNameTextBox"
        Me.ClassNameTextBox.Size = New System.Drawing.Size(140, 21)
        Me.ClassNameTextBox.TabIndex = 27
        '
        'ClassNameLabel
        '
        Me.ClassNameLabel.AutoSize = True
        Me.ClassNameLabel.Location = New System.Drawing.Point(222, 308)
        Me.ClassNameLabel.Name = "ClassNameLabel"
        Me.ClassNameLabel.Size = New System.Drawing.Size(29, 12)
        Me.ClassNameLabel.TabIndex = 41
        Me.ClassNameLabel.Text = "未选"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(222, 402)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 12)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "(设置后不选则作为主类)"
        '
        'SellerClassManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ClassNameLabel)
        Me.Controls.Add(Me.ParentIDTextBox)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ParentIDSetCheckBox)
        Me.Controls.Add(Me.ClassComboBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ClassIDTextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.InOrderTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ClassDescribeTextBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ClassSubmitButton)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ClassNameTextBox)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.ClassTreeView)
        Me.Controls.Add(Me.Label1)
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "SellerClassManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SellerClassManage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ClassTreeView As System.Windows.Forms.TreeView
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ParentIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ParentIDSetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ClassIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents InOrderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ClassDescribeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ClassSubmitButton As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ClassNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClassNameLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
