<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductOutManage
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
        Me.ProductOutDataGridView = New System.Windows.Forms.DataGridView()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.ByProductNameTextBox = New System.Windows.Forms.TextBox()
        Me.ByProductIDTextBox = New System.Windows.Forms.TextBox()
        Me.ByDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ShowButton = New System.Windows.Forms.Button()
        Me.ByDateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.ListComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProductCountLabel = New System.Windows.Forms.Label()
        Me.ClassComboBox = New System.Windows.Forms.ComboBox()
        Me.ExcelButton = New System.Windows.Forms.Button()
        Me.RevokeButton = New System.Windows.Forms.Button()
        Me.IsValidCheckBox = New System.Windows.Forms.CheckBox()
        Me.SelectRevokeButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ByDateCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByListCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByProductClassCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByProductIDCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByProductNameCheckBox = New System.Windows.Forms.CheckBox()
        Me.BySellerCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByCreatorCheckBox = New System.Windows.Forms.CheckBox()
        Me.SellerComboBox = New System.Windows.Forms.ComboBox()
        Me.CreatorComboBox = New System.Windows.Forms.ComboBox()
        Me.CountProfitButton = New System.Windows.Forms.Button()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.EditProductAccessDescribeButton = New System.Windows.Forms.Button()
        Me.ByBarcodeTextBox = New System.Windows.Forms.TextBox()
        Me.ByBarcodeCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.ProductOutDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProductOutDataGridView
        '
        Me.ProductOutDataGridView.AllowUserToAddRows = False
        Me.ProductOutDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ProductOutDataGridView.Location = New System.Drawing.Point(25, 246)
        Me.ProductOutDataGridView.Name = "ProductOutDataGridView"
        Me.ProductOutDataGridView.ReadOnly = True
        Me.ProductOutDataGridView.RowTemplate.Height = 23
        Me.ProductOutDataGridView.Size = New System.Drawing.Size(959, 448)
        Me.ProductOutDataGridView.TabIndex = 1
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(25, 700)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(89, 31)
        Me.PrintButton.TabIndex = 2
        Me.PrintButton.Text = "打印"
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'ByProductNameTextBox
        '
        Me.ByProductNameTextBox.Location = New System.Drawing.Point(773, 165)
        Me.ByProductNameTextBox.Name = "ByProductNameTextBox"
        Me.ByProductNameTextBox.Size = New System.Drawing.Size(211, 21)
        Me.ByProductNameTextBox.TabIndex = 3
        '
        'ByProductIDTextBox
        '
        Me.ByProductIDTextBox.Location = New System.Drawing.Point(773, 97)
        Me.ByProductIDTextBox.Name = "ByProductIDTextBox"
        Me.ByProductIDTextBox.Size = New System.Drawing.Size(72, 21)
        Me.ByProductIDTextBox.TabIndex = 4
        '
        'ByDateTimePicker1
        '
        Me.ByDateTimePicker1.Location = New System.Drawing.Point(40, 97)
        Me.ByDateTimePicker1.Name = "ByDateTimePicker1"
        Me.ByDateTimePicker1.Size = New System.Drawing.Size(189, 21)
        Me.ByDateTimePicker1.TabIndex = 5
        '
        'ShowButton
        '
        Me.ShowButton.Location = New System.Drawing.Point(25, 205)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(108, 35)
        Me.ShowButton.TabIndex = 6
        Me.ShowButton.Text = "显示出库信息"
        Me.ShowButton.UseVisualStyleBackColor = True
        '
        'ByDateTimePicker2
        '
        Me.ByDateTimePicker2.Location = New System.Drawing.Point(40, 163)
        Me.ByDateTimePicker2.Name = "ByDateTimePicker2"
        Me.ByDateTimePicker2.Size = New System.Drawing.Size(189, 21)
        Me.ByDateTimePicker2.TabIndex = 7
        '
        'ListComboBox
        '
        Me.ListComboBox.FormattingEnabled = True
        Me.ListComboBox.Location = New System.Drawing.Point(273, 97)
        Me.ListComboBox.Name = "ListComboBox"
        Me.ListComboBox.Size = New System.Drawing.Size(208, 20)
        Me.ListComboBox.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "至"
        '
        'ProductCountLabel
        '
        Me.ProductCountLabel.AutoSize = True
        Me.ProductCountLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ProductCountLabel.Location = New System.Drawing.Point(273, 228)
        Me.ProductCountLabel.Name = "ProductCountLabel"
        Me.ProductCountLabel.Size = New System.Drawing.Size(265, 12)
        Me.ProductCountLabel.TabIndex = 11
        Me.ProductCountLabel.Text = "共 0 种  0 件 总价格为 0 元  大写：零元"
        '
        'ClassComboBox
        '
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.Location = New System.Drawing.Point(273, 164)
        Me.ClassComboBox.Name = "ClassComboBox"
        Me.ClassComboBox.Size = New System.Drawing.Size(208, 20)
        Me.ClassComboBox.TabIndex = 12
        '
        'ExcelButton
        '
        Me.ExcelButton.Location = New System.Drawing.Point(120, 700)
        Me.ExcelButton.Name = "ExcelButton"
        Me.ExcelButton.Size = New System.Drawing.Size(90, 31)
        Me.ExcelButton.TabIndex = 13
        Me.ExcelButton.Text = "导出EXCEL"
        Me.ExcelButton.UseVisualStyleBackColor = True
        '
        'RevokeButton
        '
        Me.RevokeButton.Location = New System.Drawing.Point(605, 699)
        Me.RevokeButton.Name = "RevokeButton"
        Me.RevokeButton.Size = New System.Drawing.Size(131, 31)
        Me.RevokeButton.TabIndex = 14
        Me.RevokeButton.Text = "全部撤销出库"
        Me.RevokeButton.UseVisualStyleBackColor = True
        '
        'IsValidCheckBox
        '
        Me.IsValidCheckBox.AutoSize = True
        Me.IsValidCheckBox.Location = New System.Drawing.Point(275, 205)
        Me.IsValidCheckBox.Name = "IsValidCheckBox"
        Me.IsValidCheckBox.Size = New System.Drawing.Size(132, 16)
        Me.IsValidCheckBox.TabIndex = 15
        Me.IsValidCheckBox.Text = "包含无效或悔单产品"
        Me.IsValidCheckBox.UseVisualStyleBackColor = True
        '
        'SelectRevokeButton
        '
        Me.SelectRevokeButton.Location = New System.Drawing.Point(474, 700)
        Me.SelectRevokeButton.Name = "SelectRevokeButton"
        Me.SelectRevokeButton.Size = New System.Drawing.Size(124, 31)
        Me.SelectRevokeButton.TabIndex = 16
        Me.SelectRevokeButton.Text = "撤销出库(当前选中)"
        Me.SelectRevokeButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "出库统计:"
        '
        'ByDateCheckBox
        '
        Me.ByDateCheckBox.AutoSize = True
        Me.ByDateCheckBox.Location = New System.Drawing.Point(42, 66)
        Me.ByDateCheckBox.Name = "ByDateCheckBox"
        Me.ByDateCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByDateCheckBox.TabIndex = 17
        Me.ByDateCheckBox.Text = "按日期"
        Me.ByDateCheckBox.UseVisualStyleBackColor = True
        '
        'ByListCheckBox
        '
        Me.ByListCheckBox.AutoSize = True
        Me.ByListCheckBox.Location = New System.Drawing.Point(273, 66)
        Me.ByListCheckBox.Name = "ByListCheckBox"
        Me.ByListCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByListCheckBox.TabIndex = 18
        Me.ByListCheckBox.Text = "按单号"
        Me.ByListCheckBox.UseVisualStyleBackColor = True
        '
        'ByProductClassCheckBox
        '
        Me.ByProductClassCheckBox.AutoSize = True
        Me.ByProductClassCheckBox.Location = New System.Drawing.Point(273, 141)
        Me.ByProductClassCheckBox.Name = "ByProductClassCheckBox"
        Me.ByProductClassCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByProductClassCheckBox.TabIndex = 19
        Me.ByProductClassCheckBox.Text = "按类别"
        Me.ByProductClassCheckBox.UseVisualStyleBackColor = True
        '
        'ByProductIDCheckBox
        '
        Me.ByProductIDCheckBox.AutoSize = True
        Me.ByProductIDCheckBox.Location = New System.Drawing.Point(773, 67)
        Me.ByProductIDCheckBox.Name = "ByProductIDCheckBox"
        Me.ByProductIDCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByProductIDCheckBox.TabIndex = 20
        Me.ByProductIDCheckBox.Text = "按商品ID"
        Me.ByProductIDCheckBox.UseVisualStyleBackColor = True
        '
        'ByProductNameCheckBox
        '
        Me.ByProductNameCheckBox.AutoSize = True
        Me.ByProductNameCheckBox.Location = New System.Drawing.Point(773, 141)
        Me.ByProductNameCheckBox.Name = "ByProductNameCheckBox"
        Me.ByProductNameCheckBox.Size = New System.Drawing.Size(222, 16)
        Me.ByProductNameCheckBox.TabIndex = 21
        Me.ByProductNameCheckBox.Text = "按商品名称/品牌规格型号/描述/备注"
        Me.ByProductNameCheckBox.UseVisualStyleBackColor = True
        '
        'BySellerCheckBox
        '
        Me.BySellerCheckBox.AutoSize = True
        Me.BySellerCheckBox.Location = New System.Drawing.Point(536, 141)
        Me.BySellerCheckBox.Name = "BySellerCheckBox"
        Me.BySellerCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.BySellerCheckBox.TabIndex = 25
        Me.BySellerCheckBox.Text = "按代理商"
        Me.BySellerCheckBox.UseVisualStyleBackColor = True
        '
        'ByCreatorCheckBox
        '
        Me.ByCreatorCheckBox.AutoSize = True
        Me.ByCreatorCheckBox.Location = New System.Drawing.Point(536, 66)
        Me.ByCreatorCheckBox.Name = "ByCreatorCheckBox"
        Me.ByCreatorCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByCreatorCheckBox.TabIndex = 24
        Me.ByCreatorCheckBox.Text = "按出库者"
        Me.ByCreatorCheckBox.UseVisualStyleBackColor = True
        '
        'SellerComboBox
        '
        Me.SellerComboBox.FormattingEnabled = True
        Me.SellerComboBox.Location = New System.Drawing.Point(536, 164)
        Me.SellerComboBox.Name = "SellerComboBox"
        Me.SellerComboBox.Size = New System.Drawing.Size(197, 20)
        Me.SellerComboBox.TabIndex = 23
        '
        'CreatorComboBox
        '
        Me.CreatorComboBox.FormattingEnabled = True
        Me.CreatorComboBox.Location = New System.Drawing.Point(536, 97)
        Me.CreatorComboBox.Name = "CreatorComboBox"
        Me.CreatorComboBox.Size = New System.Drawing.Size(197, 20)
        Me.CreatorComboBox.TabIndex = 22
        '
        'CountProfitButton
        '
        Me.CountProfitButton.Location = New System.Drawing.Point(139, 205)
        Me.CountProfitButton.Name = "CountProfitButton"
        Me.CountProfitButton.Size = New System.Drawing.Size(110, 35)
        Me.CountProfitButton.TabIndex = 26
        Me.CountProfitButton.Text = "统计利润"
        Me.CountProfitButton.UseVisualStyleBackColor = True
        '
        'EditButton
        '
        Me.EditButton.Location = New System.Drawing.Point(215, 700)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(122, 31)
        Me.EditButton.TabIndex = 27
        Me.EditButton.Text = "编辑出库(当前选中)"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'EditProductAccessDescribeButton
        '
        Me.EditProductAccessDescribeButton.Location = New System.Drawing.Point(341, 700)
        Me.EditProductAccessDescribeButton.Name = "EditProductAccessDescribeButton"
        Me.EditProductAccessDescribeButton.Size = New System.Drawing.Size(129, 31)
        Me.EditProductAccessDescribeButton.TabIndex = 28
        Me.EditProductAccessDescribeButton.Text = "编辑备注(当前选中)"
        Me.EditProductAccessDescribeButton.UseVisualStyleBackColor = True
        '
        'ByBarcodeTextBox
        '
        Me.ByBarcodeTextBox.Location = New System.Drawing.Point(867, 96)
        Me.ByBarcodeTextBox.Name = "ByBarcodeTextBox"
        Me.ByBarcodeTextBox.Size = New System.Drawing.Size(117, 21)
        Me.ByBarcodeTextBox.TabIndex = 49
        '
        'ByBarcodeCheckBox
        '
        Me.ByBarcodeCheckBox.AutoSize = True
        Me.ByBarcodeCheckBox.Location = New System.Drawing.Point(867, 65)
        Me.ByBarcodeCheckBox.Name = "ByBarcodeCheckBox"
        Me.ByBarcodeCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByBarcodeCheckBox.TabIndex = 48
        Me.ByBarcodeCheckBox.Text = "按条形码"
        Me.ByBarcodeCheckBox.UseVisualStyleBackColor = True
        '
        'ProductOutManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.ByBarcodeTextBox)
        Me.Controls.Add(Me.ByBarcodeCheckBox)
        Me.Controls.Add(Me.EditProductAccessDescribeButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.CountProfitButton)
        Me.Controls.Add(Me.BySellerCheckBox)
        Me.Controls.Add(Me.ByCreatorCheckBox)
        Me.Controls.Add(Me.SellerComboBox)
        Me.Controls.Add(Me.CreatorComboBox)
        Me.Controls.Add(Me.ByProductNameCheckBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ByProductIDCheckBox)
        Me.Controls.Add(Me.SelectRevokeButton)
        Me.Controls.Add(Me.ByProductClassCheckBox)
        Me.Controls.Add(Me.IsValidCheckBox)
        Me.Controls.Add(Me.ByListCheckBox)
        Me.Controls.Add(Me.RevokeButton)
        Me.Controls.Add(Me.ByDateCheckBox)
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
        Me.Controls.Add(Me.ProductOutDataGridView)
        Me.Name = "ProductOutManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ProductOutManage"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ProductOutDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProductOutDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents ByProductNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ByProductIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ByDateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ShowButton As System.Windows.Forms.Button
    Friend WithEvents ByDateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ListComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProductCountLabel As System.Windows.Forms.Label
    Friend WithEvents ClassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ExcelButton As System.Windows.Forms.Button
    Friend WithEvents RevokeButton As System.Windows.Forms.Button
    Friend WithEvents IsValidCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectRevokeButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ByDateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByListCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByProductClassCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByProductIDCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByProductNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BySellerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByCreatorCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SellerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CreatorComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CountProfitButton As System.Windows.Forms.Button
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents EditProductAccessDescribeButton As System.Windows.Forms.Button
    Friend WithEvents ByBarcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ByBarcodeCheckBox As System.Windows.Forms.CheckBox
End Class
