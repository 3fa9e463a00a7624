<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserClassManage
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.ClassNameLabel = New System.Windows.Forms.Label
        Me.ParentIDTextBox = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ParentIDSetCheckBox = New System.Windows.Forms.CheckBox
        Me.ClassComboBox = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ClassIDTextBox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.InOrderTextBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ClassDescribeTextBox = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ClassSubmitButton = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.ClassNameTextBox = New System.Windows.Forms.TextBox
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.EditButton = New System.Windows.Forms.Button
        Me.AddButton = New System.Windows.Forms.Button
        Me.ClassTreeView = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(231, 393)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 12)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "(设置后不选则作为主类)"
        '
        'ClassNameLabel
        '
        Me.ClassNameLabel.AutoSize = True
        Me.ClassNameLabel.Location = New System.Drawing.Point(231, 299)
        Me.ClassNameLabel.Name = "ClassNameLabel"
        Me.ClassNameLabel.Size = New System.Drawing.Size(29, 12)
        Me.ClassNameLabel.TabIndex = 85
        Me.ClassNameLabel.Text = "未选"
        '
        'ParentIDTextBox
        '
        Me.ParentIDTextBox.Location = New System.Drawing.Point(364, 290)
        Me.ParentIDTextBox.Name = "ParentIDTextBox"
        Me.ParentIDTextBox.ReadOnly = True
        Me.ParentIDTextBox.Size = New System.Drawing.Size(40, 21)
        Me.ParentIDTextBox.TabIndex = 84
        Me.ParentIDTextBox.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(291, 298)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 83
        Me.Label14.Text = "所属类别ID："
        '
        'ParentIDSetCheckBox
        '
        Me.ParentIDSetCheckBox.AutoSize = True
        Me.ParentIDSetCheckBox.Location = New System.Drawing.Point(545, 373)
        Me.ParentIDSetCheckBox.Name = "ParentIDSetCheckBox"
        Me.ParentIDSetCheckBox.Size = New System.Drawing.Size(96, 16)
        Me.ParentIDSetCheckBox.TabIndex = 82
        Me.ParentIDSetCheckBox.Text = "设置所属分类"
        Me.ParentIDSetCheckBox.UseVisualStyleBackColor = True
        '
        'ClassComboBox
        '
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.Location = New System.Drawing.Point(233, 370)
        Me.ClassComboBox.Name = "ClassComboBox"
        Me.ClassComboBox.Size = New System.Drawing.Size(296, 20)
        Me.ClassComboBox.TabIndex = 70
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(162, 373)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 81
        Me.Label11.Text = "所属类别："
        '
        'ClassIDTextBox
        '
        Me.ClassIDTextBox.Location = New System.Drawing.Point(233, 318)
        Me.ClassIDTextBox.Name = "ClassIDTextBox"
        Me.ClassIDTextBox.ReadOnly = True
        Me.ClassIDTextBox.Size = New System.Drawing.Size(50, 21)
        Me.ClassIDTextBox.TabIndex = 80
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(172, 321)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 79
        Me.Label7.Text = "类别ID："
        '
        'InOrderTextBox
        '
        Me.InOrderTextBox.Location = New System.Drawing.Point(233, 417)
        Me.InOrderTextBox.Name = "InOrderTextBox"
        Me.InOrderTextBox.Size = New System.Drawing.Size(76, 21)
        Me.InOrderTextBox.TabIndex = 78
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(184, 420)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "排序："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(148, 299)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 76
        Me.Label8.Text = "当前选项为："
        '
        'ClassDescribeTextBox
        '
        Me.ClassDescribeTextBox.Location = New System.Drawing.Point(233, 447)
        Me.ClassDescribeTextBox.Multiline = True
        Me.ClassDescribeTextBox.Name = "ClassDescribeTextBox"
        Me.ClassDescribeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ClassDescribeTextBox.Size = New System.Drawing.Size(296, 58)
        Me.ClassDescribeTextBox.TabIndex = 75
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(160, 450)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "类别描述："
        '
        'ClassSubmitButton
        '
        Me.ClassSubmitButton.Enabled = False
        Me.ClassSubmitButton.Location = New System.Drawing.Point(233, 508)
        Me.ClassSubmitButton.Name = "ClassSubmitButton"
        Me.ClassSubmitButton.Size = New System.Drawing.Size(150, 30)
        Me.ClassSubmitButton.TabIndex = 73
        Me.ClassSubmitButton.Text = "确认提交"
        Me.ClassSubmitButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(162, 347)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 72
        Me.Label10.Text = "类别名称："
        '
        'ClassNameTextBox
        '
        Me.ClassNameTextBox.Location = New System.Drawing.Point(233, 344)
        Me.ClassNameTextBox.Name = "ClassNameTextBox"
        Me.ClassNameTextBox.Size = New System.Drawing.Size(140, 21)
        Me.ClassNameTextBox.TabIndex = 71
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(472, 236)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(133, 37)
        Me.DeleteButton.TabIndex = 69
        Me.DeleteButton.Text = "删除"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'EditButton
        '
        Me.EditButton.Location = New System.Drawing.Point(289, 236)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(133, 37)
        Me.EditButton.TabIndex = 68
        Me.EditButton.Text = "修改"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(116, 236)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(133, 37)
        Me.AddButton.TabIndex = 67
        Me.AddButton.Text = "添加"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'ClassTreeView
        '
        Me.ClassTreeView.Location = New System.Drawing.Point(116, 12)
        Me.ClassTreeView.Name = "ClassTreeView"
        Me.ClassTreeView.Size = New System.Drawing.Size(505, 218)
        Me.ClassTreeView.TabIndex = 66
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "分类表"
        '
        'UserClassManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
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
        Me.Name = "UserClassManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "UserClassManage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ClassNameLabel As System.Windows.Forms.Label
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
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents ClassTreeView As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
