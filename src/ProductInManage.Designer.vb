<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductInManage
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
        Me.SelectRevokeButton = New System.Windows.Forms.Button()
        Me.IsValidCheckBox = New System.Windows.Forms.CheckBox()
        Me.RevokeButton = New System.Windows.Forms.Button()
        Me.ExcelButton = New System.Windows.Forms.Button()
        Me.ClassComboBox = New System.Windows.Forms.ComboBox()
        Me.ProductCountLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListComboBox = New System.Windows.Forms.ComboBox()
        Me.ByDateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.ShowButton = New System.Windows.Forms.Button()
        Me.ByDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ByProductIDTextBox = New System.Windows.Forms.TextBox()
        Me.ByProductNameTextBox = New System.Windows.Forms.TextBox()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.ProductInDataGridView = New System.Windows.Forms.DataGridView()
        Me.ByCreatorCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByProductIDCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByListCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByDateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BySupplierCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByProductNameCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByProductClassCheckBox = New System.Windows.Forms.CheckBox()
        Me.CreatorComboBox = New System.Windows.Forms.ComboBox()
        Me.SupplierComboBox = New System.Windows.Forms.ComboBox()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.EditProductAccessDescribeButton = New System.Windows.Forms.Button()
        Me.ByBarcodeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByBarcodeTextBox = New System.Windows.Forms.TextBox()
        CType(Me.ProductInDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SelectRevokeButton
        '
        Me.SelectRevokeButton.Location = New System.Drawing.Point(487, 683)
        Me.SelectRevokeButton.Name = "SelectRevokeButton"
        Me.SelectRevokeButton.Size = New System.Drawing.Size(126, 31)
        Me.SelectRevokeButton.TabIndex = 33
        Me.SelectRevokeButton.Text = "撤销入库(当前选中)"
        Me.SelectRevokeButton.UseVisualStyleBackColor = True
        '
        'IsValidCheckBox
        '
        Me.IsValidCheckBox.AutoSize = True
        Me.IsValidCheckBox.Location = New System.Drawing.Point(183, 188)
        Me.IsValidCheckBox.Name = "IsValidCheckBox"
        Me.IsValidCheckBox.Size = New System.Drawing.Size(132, 16)
        Me.IsValidCheckBox.TabIndex = 32
        Me.IsValidCheckBox.Text = "包含无效或悔单产品"
        Me.IsValidCheckBox.UseVisualStyleBackColor = True
        '
        'RevokeButton
        '
        Me.RevokeButton.Location = New System.Drawing.Point(619, 683)
        Me.RevokeButton.Name = "RevokeButton"
        Me.RevokeButton.Size = New System.Drawing.Size(106, 31)
        Me.RevokeButton.TabIndex = 31
        Me.RevokeButton.Text = "全部撤销入库"
        Me.RevokeButton.UseVisualStyleBackColor = True
        '
        'ExcelButton
        '
        Me.ExcelButton.Location = New System.Drawing.Point(110, 683)
        Me.ExcelButton.Name = "ExcelButton"
        Me.ExcelButton.Size = New System.Drawing.Size(90, 31)
        Me.ExcelButton.TabIndex = 30
        Me.ExcelButton.Text = "导出EXCEL"
        Me.ExcelButton.UseVisualStyleBackColor = True
        '
        'ClassComboBox
        '
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.Location = New System.Drawing.Point(255, 146)
        Me.ClassComboBox.Name = "ClassComboBox"
        Me.ClassComboBox.Size = New System.Drawing.Size(205, 20)
        Me.ClassComboBox.TabIndex = 29
        '
        'ProductCountLabel
        '
        Me.ProductCountLabel.AutoSize = True
        Me.ProductCountLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ProductCountLabel.Location = New System.Drawing.Point(170, 212)
        Me.ProductCountLabel.Name = "ProductCountLabel"
        Me.ProductCountLabel.Size = New System.Drawing.Size(265, 12)
        Me.ProductCountLabel.TabIndex = 28
        Me.ProductCountLabel.Text = "共 0 种  0 件 总价格为 0 元  大写：零元"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "至"
        '
        'ListComboBox
        '
        Me.ListComboBox.FormattingEnabled = True
        Me.ListComboBox.Location = New System.Drawing.Point(255, 83)
        Me.ListComboBox.Name = "ListComboBox"
        Me.ListComboBox.Size = New System.Drawing.Size(205, 20)
        Me.ListComboBox.TabIndex = 25
        '
        'ByDateTimePicker2
        '
        Me.ByDateTimePicker2.Location = New System.Drawing.Point(29, 146)
        Me.ByDateTimePicker2.Name = "ByDateTimePicker2"
        Me.ByDateTimePicker2.Size = New System.Drawing.Size(190, 21)
        Me.ByDateTimePicker2.TabIndex = 24
        '
        'ShowButton
        '
        Me.ShowButton.Location = New System.Drawing.Point(14, 188)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(126, 35)
        Me.ShowButton.TabIndex = 23
        Me.ShowButton.Text = "显示入库信息"
        Me.ShowButton.UseVisualStyleBackColor = True
        '
        'ByDateTimePicker1
        '
        Me.ByDateTimePicker1.Location = New System.Drawing.Point(29, 83)
        Me.ByDateTimePicker1.Name = "ByDateTimePicker1"
        Me.ByDateTimePicker1.Size = New System.Drawing.Size(190, 21)
        Me.ByDateTimePicker1.TabIndex = 22
        '
        'ByProductIDTextBox
        '
        Me.ByProductIDTextBox.Location = New System.Drawing.Point(740, 82)
        Me.ByProductIDTextBox.Name = "ByProductIDTextBox"
        Me.ByProductIDTextBox.Size = New System.Drawing.Size(72, 21)
        Me.ByProductIDTextBox.TabIndex = 21
        '
        'ByProductNameTextBox
        '
        Me.ByProductNameTextBox.Location = New System.Drawing.Point(740, 146)
        Me.ByProductNameTextBox.Name = "ByProductNameTextBox"
        Me.ByProductNameTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ByProductNameTextBox.TabIndex = 20
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(14, 683)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(80, 31)
        Me.PrintButton.TabIndex = 19
        Me.PrintButton.Text = "打印"
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'ProductInDataGridView
        '
        Me.ProductInDataGridView.AllowUserToAddRows = False
        Me.ProductInDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ProductInDataGridView.Location = New System.Drawing.Point(14, 229)
        Me.ProductInDataGridView.Name = "ProductInDataGridView"
        Me.ProductInDataGridView.ReadOnly = True
        Me.ProductInDataGridView.RowTemplate.Height = 23
        Me.ProductInDataGridView.Size = New System.Drawing.Size(966, 448)
        Me.ProductInDataGridView.TabIndex = 18
        '
        'ByCreatorCheckBox
        '
        Me.ByCreatorCheckBox.AutoSize = True
        Me.ByCreatorCheckBox.Location = New System.Drawing.Point(500, 52)
        Me.ByCreatorCheckBox.Name = "ByCreatorCheckBox"
        Me.ByCreatorCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByCreatorCheckBox.TabIndex = 37
        Me.ByCreatorCheckBox.Text = "按入库者"
        Me.ByCreatorCheckBox.UseVisualStyleBackColor = True
        '
        'ByProductIDCheckBox
        '
        Me.ByProductIDCheckBox.AutoSize = True
        Me.ByProductIDCheckBox.Location = New System.Drawing.Point(740, 52)
        Me.ByProductIDCheckBox.Name = "ByProductIDCheckBox"
        Me.ByProductIDCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByProductIDCheckBox.TabIndex = 36
        Me.ByProductIDCheckBox.Text = "按商品ID"
        Me.ByProductIDCheckBox.UseVisualStyleBackColor = True
        '
        'ByListCheckBox
        '
        Me.ByListCheckBox.AutoSize = True
        Me.ByListCheckBox.Location = New System.Drawing.Point(255, 52)
        Me.ByListCheckBox.Name = "ByListCheckBox"
        Me.ByListCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByListCheckBox.TabIndex = 35
        Me.ByListCheckBox.Text = "按单号"
        Me.ByListCheckBox.UseVisualStyleBackColor = True
        '
        'ByDateCheckBox
        '
        Me.ByDateCheckBox.AutoSize = True
        Me.ByDateCheckBox.Location = New System.Drawing.Point(31, 52)
        Me.ByDateCheckBox.Name = "ByDateCheckBox"
        Me.ByDateCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByDateCheckBox.TabIndex = 34
        Me.ByDateCheckBox.Text = "按日期"
        Me.ByDateCheckBox.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "入库统计："
        '
        'BySupplierCheckBox
        '
        Me.BySupplierCheckBox.AutoSize = True
        Me.BySupplierCheckBox.Location = New System.Drawing.Point(500, 116)
        Me.BySupplierCheckBox.Name = "BySupplierCheckBox"
        Me.BySupplierCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.BySupplierCheckBox.TabIndex = 41
        Me.BySupplierCheckBox.Text = "按供应商"
        Me.BySupplierCheckBox.UseVisualStyleBackColor = True
        '
        'ByProductNameCheckBox
        '
        Me.ByProductNameCheckBox.AutoSize = True
        Me.ByProductNameCheckBox.Location = New System.Drawing.Point(740, 121)
        Me.ByProductNameCheckBox.Name = "ByProductNameCheckBox"
        Me.ByProductNameCheckBox.Size = New System.Drawing.Size(222, 16)
        Me.ByProductNameCheckBox.TabIndex = 40
        Me.ByProductNameCheckBox.Text = "按商品名称/品牌规格型号/描述/备注"
        Me.ByProductNameCheckBox.UseVisualStyleBackColor = True
        '
        'ByProductClassCheckBox
        '
        Me.ByProductClassCheckBox.AutoSize = True
        Me.ByProductClassCheckBox.Location = New System.Drawing.Point(255, 116)
        Me.ByProductClassCheckBox.Name = "ByProductClassCheckBox"
        Me.ByProductClassCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByProductClassCheckBox.TabIndex = 39
        Me.ByProductClassCheckBox.Text = "按类别"
        Me.ByProductClassCheckBox.UseVisualStyleBackColor = True
        '
        'CreatorComboBox
        '
        Me.CreatorComboBox.FormattingEnabled = True
        Me.CreatorComboBox.Location = New System.Drawing.Point(500, 83)
        Me.CreatorComboBox.Name = "CreatorComboBox"
        Me.CreatorComboBox.Size = New System.Drawing.Size(200, 20)
        Me.CreatorComboBox.TabIndex = 42
        '
        'SupplierComboBox
        '
        Me.SupplierComboBox.FormattingEnabled = True
        Me.SupplierComboBox.Location = New System.Drawing.Point(500, 148)
        Me.SupplierComboBox.Name = "SupplierComboBox"
        Me.SupplierComboBox.Size = New System.Drawing.Size(200, 20)
        Me.SupplierComboBox.TabIndex = 43
        '
        'EditButton
        '
        Me.EditButton.Location = New System.Drawing.Point(210, 683)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(126, 31)
        Me.EditButton.TabIndex = 44
        Me.EditButton.Text = "编辑入库(当前选中)"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'EditProductAccessDescribeButton
        '
        Me.EditProductAccessDescribeButton.Location = New System.Drawing.Point(345, 683)
        Me.EditProductAccessDescribeButton.Name = "EditProductAccessDescribeButton"
        Me.EditProductAccessDescribeButton.Size = New System.Drawing.Size(129, 31)
        Me.EditProductAccessDescribeButton.TabIndex = 45
        Me.EditProductAccessDescribeButton.Text = "编辑备注(当前选中)"
        Me.EditProductAccessDescribeButton.UseVisualStyleBackColor = True
        '
        'ByBarcodeCheckBox
        '
        Me.ByBarcodeCheckBox.AutoSize = True
        Me.ByBarcodeCheckBox.Location = New System.Drawing.Point(846, 52)
        Me.ByBarcodeCheckBox.Name = "ByBarcodeCheckBox"
        Me.ByBarcodeCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByBarcodeCheckBox.TabIndex = 46
        Me.ByBarcodeCheckBox.Text = "按条形码"
        Me.ByBarcodeCheckBox.UseVisualStyleBackColor = True
        '
        'ByBarcodeTextBox
        '
        Me.ByBarcodeTextBox.Location = New System.Drawing.Point(846, 83)
        Me.ByBarcodeTextBox.Name = "ByBarcodeTextBox"
        Me.ByBarcodeTextBox.Size = New System.Drawing.Size(134, 21)
        Me.ByBarcodeTextBox.TabIndex = 47
        '
        'ProductInManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.ByBarcodeTextBox)
        Me.Controls.Add(Me.ByBarcodeCheckBox)
        Me.Controls.Add(Me.EditProductAccessDescribeButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.SupplierComboBox)
        Me.Controls.Add(Me.CreatorComboBox)
        Me.Controls.Add(Me.BySupplierCheckBox)
        Me.Controls.Add(Me.ByProductNameCheckBox)
        Me.Controls.Add(Me.ByProductClassCheckBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ByCreatorCheckBox)
        Me.Controls.Add(Me.ByProductIDCheckBox)
        Me.Controls.Add(Me.ByListCheckBox)
        Me.Controls.Add(Me.ByDateCheckBox)
        Me.Controls.Add(Me.SelectRevokeButton)
        Me.Controls.Add(Me.IsValidCheckBox)
        Me.Controls.Add(Me.RevokeButton)
        Me.Controls.Add(Me.ExcelButton)
        Me.Controls.Add(Me.ClassComboBox)
        Me.Controls.Add(Me.ProductCountLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListComboBox)
        Me.Controls.Add(Me.ByDateTimePicker2)
        Me.Controls.Add(Me.ShowButton)
        Me.Controls.Add(Me.ByDateTimePicker1)
        Me.Controls.Add(Me.ByProductIDTextBox)
        Me.Controls.Add(Me.ByProductNameTextBox)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.ProductInDataGridView)
        Me.Name = "ProductInManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ProductInManage"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ProductInDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SelectRevokeButton As System.Windows.Forms.Button
    Friend WithEvents IsValidCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RevokeButton As System.Windows.Forms.Button
    Friend WithEvents ExcelButton As System.Windows.Forms.Button
    Friend WithEvents ClassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ProductCountLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ByDateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ShowButton As System.Windows.Forms.Button
    Friend WithEvents ByDateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ByProductIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ByProductNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents ProductInDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ByCreatorCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByProductIDCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByListCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByDateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BySupplierCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByProductNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByProductClassCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CreatorComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SupplierComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents EditProductAccessDescribeButton As System.Windows.Forms.Button
    Friend WithEvents ByBarcodeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByBarcodeTextBox As System.Windows.Forms.TextBox
End Class
