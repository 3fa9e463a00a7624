<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductIn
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ByPriceInTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ByPriceInTextBox1 = New System.Windows.Forms.TextBox()
        Me.ByIDTextBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ByNameTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ByIDCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByStoreNumCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByPriceInCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByBarcodeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByNameCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByClassCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowAllButton = New System.Windows.Forms.Button()
        Me.ShowButton = New System.Windows.Forms.Button()
        Me.ProductDataGridView = New System.Windows.Forms.DataGridView()
        Me.ClassTreeView = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProductInDataGridView = New System.Windows.Forms.DataGridView()
        Me.InSubmitButton = New System.Windows.Forms.Button()
        Me.DeleteProductInButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProductCountLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SupplierComboBox = New System.Windows.Forms.ComboBox()
        Me.ByBarcodeTextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ExcelButton = New System.Windows.Forms.Button()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.CreatorComboBox = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ByStoreNumTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ByStoreNumTextBox1 = New System.Windows.Forms.TextBox()
        Me.MoneyCountButton = New System.Windows.Forms.Button()
        Me.LoadMyDescribeCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ProductDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductInDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ByPriceInTextBox2
        '
        Me.ByPriceInTextBox2.Location = New System.Drawing.Point(709, 65)
        Me.ByPriceInTextBox2.Name = "ByPriceInTextBox2"
        Me.ByPriceInTextBox2.Size = New System.Drawing.Size(52, 21)
        Me.ByPriceInTextBox2.TabIndex = 89
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(675, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 88
        Me.Label10.Text = "=><="
        '
        'ByPriceInTextBox1
        '
        Me.ByPriceInTextBox1.Location = New System.Drawing.Point(617, 65)
        Me.ByPriceInTextBox1.Name = "ByPriceInTextBox1"
        Me.ByPriceInTextBox1.Size = New System.Drawing.Size(52, 21)
        Me.ByPriceInTextBox1.TabIndex = 87
        '
        'ByIDTextBox
        '
        Me.ByIDTextBox.Location = New System.Drawing.Point(132, 65)
        Me.ByIDTextBox.Name = "ByIDTextBox"
        Me.ByIDTextBox.Size = New System.Drawing.Size(41, 21)
        Me.ByIDTextBox.TabIndex = 86
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(84, 69)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 85
        Me.Label11.Text = "产品ID："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(570, 69)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 84
        Me.Label12.Text = "价格："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(162, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "名称："
        '
        'ByNameTextBox
        '
        Me.ByNameTextBox.Location = New System.Drawing.Point(227, 65)
        Me.ByNameTextBox.Name = "ByNameTextBox"
        Me.ByNameTextBox.Size = New System.Drawing.Size(119, 21)
        Me.ByNameTextBox.TabIndex = 82
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ByIDCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByStoreNumCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByPriceInCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByBarcodeCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByNameCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByClassCheckBox)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(958, 75)
        Me.GroupBox1.TabIndex = 81
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查找产品"
        '
        'ByIDCheckBox
        '
        Me.ByIDCheckBox.AutoSize = True
        Me.ByIDCheckBox.Location = New System.Drawing.Point(82, 20)
        Me.ByIDCheckBox.Name = "ByIDCheckBox"
        Me.ByIDCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByIDCheckBox.TabIndex = 125
        Me.ByIDCheckBox.Text = "按产品ID"
        Me.ByIDCheckBox.UseVisualStyleBackColor = True
        '
        'ByStoreNumCheckBox
        '
        Me.ByStoreNumCheckBox.AutoSize = True
        Me.ByStoreNumCheckBox.Location = New System.Drawing.Point(755, 20)
        Me.ByStoreNumCheckBox.Name = "ByStoreNumCheckBox"
        Me.ByStoreNumCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByStoreNumCheckBox.TabIndex = 128
        Me.ByStoreNumCheckBox.Text = "按库存"
        Me.ByStoreNumCheckBox.UseVisualStyleBackColor = True
        '
        'ByPriceInCheckBox
        '
        Me.ByPriceInCheckBox.AutoSize = True
        Me.ByPriceInCheckBox.Location = New System.Drawing.Point(552, 20)
        Me.ByPriceInCheckBox.Name = "ByPriceInCheckBox"
        Me.ByPriceInCheckBox.Size = New System.Drawing.Size(108, 16)
        Me.ByPriceInCheckBox.TabIndex = 127
        Me.ByPriceInCheckBox.Text = "按价格(进货价)"
        Me.ByPriceInCheckBox.UseVisualStyleBackColor = True
        '
        'ByBarcodeCheckBox
        '
        Me.ByBarcodeCheckBox.AutoSize = True
        Me.ByBarcodeCheckBox.Location = New System.Drawing.Point(335, 20)
        Me.ByBarcodeCheckBox.Name = "ByBarcodeCheckBox"
        Me.ByBarcodeCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByBarcodeCheckBox.TabIndex = 126
        Me.ByBarcodeCheckBox.Text = "按条码"
        Me.ByBarcodeCheckBox.UseVisualStyleBackColor = True
        '
        'ByNameCheckBox
        '
        Me.ByNameCheckBox.AutoSize = True
        Me.ByNameCheckBox.Location = New System.Drawing.Point(167, 20)
        Me.ByNameCheckBox.Name = "ByNameCheckBox"
        Me.ByNameCheckBox.Size = New System.Drawing.Size(168, 16)
        Me.ByNameCheckBox.TabIndex = 124
        Me.ByNameCheckBox.Text = "按名称/品牌规格型号/描述"
        Me.ByNameCheckBox.UseVisualStyleBackColor = True
        '
        'ByClassCheckBox
        '
        Me.ByClassCheckBox.AutoSize = True
        Me.ByClassCheckBox.Location = New System.Drawing.Point(15, 20)
        Me.ByClassCheckBox.Name = "ByClassCheckBox"
        Me.ByClassCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByClassCheckBox.TabIndex = 123
        Me.ByClassCheckBox.Text = "按种类"
        Me.ByClassCheckBox.UseVisualStyleBackColor = True
        '
        'ShowAllButton
        '
        Me.ShowAllButton.Location = New System.Drawing.Point(384, 93)
        Me.ShowAllButton.Name = "ShowAllButton"
        Me.ShowAllButton.Size = New System.Drawing.Size(138, 26)
        Me.ShowAllButton.TabIndex = 80
        Me.ShowAllButton.Text = "显示所有(包含无效）"
        Me.ShowAllButton.UseVisualStyleBackColor = True
        '
        'ShowButton
        '
        Me.ShowButton.Location = New System.Drawing.Point(241, 93)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(137, 26)
        Me.ShowButton.TabIndex = 79
        Me.ShowButton.Text = "按查找条件显示"
        Me.ShowButton.UseVisualStyleBackColor = True
        '
        'ProductDataGridView
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ProductDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ProductDataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.ProductDataGridView.Location = New System.Drawing.Point(241, 122)
        Me.ProductDataGridView.Name = "ProductDataGridView"
        Me.ProductDataGridView.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.ProductDataGridView.RowTemplate.Height = 23
        Me.ProductDataGridView.Size = New System.Drawing.Size(750, 222)
        Me.ProductDataGridView.TabIndex = 78
        '
        'ClassTreeView
        '
        Me.ClassTreeView.Location = New System.Drawing.Point(20, 122)
        Me.ClassTreeView.Name = "ClassTreeView"
        Me.ClassTreeView.Size = New System.Drawing.Size(190, 222)
        Me.ClassTreeView.TabIndex = 77
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "分类表"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "当前入库单："
        '
        'ProductInDataGridView
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductInDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.ProductInDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ProductInDataGridView.DefaultCellStyle = DataGridViewCellStyle3
        Me.ProductInDataGridView.Location = New System.Drawing.Point(20, 383)
        Me.ProductInDataGridView.Name = "ProductInDataGridView"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductInDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ProductInDataGridView.RowTemplate.Height = 23
        Me.ProductInDataGridView.Size = New System.Drawing.Size(815, 267)
        Me.ProductInDataGridView.TabIndex = 91
        '
        'InSubmitButton
        '
        Me.InSubmitButton.Location = New System.Drawing.Point(96, 668)
        Me.InSubmitButton.Name = "InSubmitButton"
        Me.InSubmitButton.Size = New System.Drawing.Size(115, 38)
        Me.InSubmitButton.TabIndex = 92
        Me.InSubmitButton.Text = "确认入库"
        Me.InSubmitButton.UseVisualStyleBackColor = True
        '
        'DeleteProductInButton
        '
        Me.DeleteProductInButton.Location = New System.Drawing.Point(857, 617)
        Me.DeleteProductInButton.Name = "DeleteProductInButton"
        Me.DeleteProductInButton.Size = New System.Drawing.Size(92, 30)
        Me.DeleteProductInButton.TabIndex = 93
        Me.DeleteProductInButton.Text = "删除当前产品"
        Me.DeleteProductInButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(581, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(233, 14)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "(双击商品可使其加入当前入库单)"
        '
        'ProductCountLabel
        '
        Me.ProductCountLabel.AutoSize = True
        Me.ProductCountLabel.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ProductCountLabel.Location = New System.Drawing.Point(101, 365)
        Me.ProductCountLabel.Name = "ProductCountLabel"
        Me.ProductCountLabel.Size = New System.Drawing.Size(306, 14)
        Me.ProductCountLabel.TabIndex = 95
        Me.ProductCountLabel.Text = "共 0 种  0 件 总价格为 0 元  大写：零元"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(855, 485)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 118
        Me.Label4.Text = "选择供应商："
        '
        'SupplierComboBox
        '
        Me.SupplierComboBox.FormattingEnabled = True
        Me.SupplierComboBox.Location = New System.Drawing.Point(841, 516)
        Me.SupplierComboBox.Name = "SupplierComboBox"
        Me.SupplierComboBox.Size = New System.Drawing.Size(173, 20)
        Me.SupplierComboBox.TabIndex = 117
        '
        'ByBarcodeTextBox
        '
        Me.ByBarcodeTextBox.Location = New System.Drawing.Point(402, 65)
        Me.ByBarcodeTextBox.Name = "ByBarcodeTextBox"
        Me.ByBarcodeTextBox.Size = New System.Drawing.Size(147, 21)
        Me.ByBarcodeTextBox.TabIndex = 122
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(352, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 121
        Me.Label5.Text = "条形码："
        '
        'ExcelButton
        '
        Me.ExcelButton.Location = New System.Drawing.Point(395, 666)
        Me.ExcelButton.Name = "ExcelButton"
        Me.ExcelButton.Size = New System.Drawing.Size(106, 38)
        Me.ExcelButton.TabIndex = 124
        Me.ExcelButton.Text = "Excel打开"
        Me.ExcelButton.UseVisualStyleBackColor = True
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(260, 668)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(106, 38)
        Me.PrintButton.TabIndex = 123
        Me.PrintButton.Text = "打印当前单"
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'CreatorComboBox
        '
        Me.CreatorComboBox.FormattingEnabled = True
        Me.CreatorComboBox.Location = New System.Drawing.Point(841, 408)
        Me.CreatorComboBox.Name = "CreatorComboBox"
        Me.CreatorComboBox.Size = New System.Drawing.Size(173, 20)
        Me.CreatorComboBox.TabIndex = 125
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(857, 393)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "选择操作者："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(773, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 12)
        Me.Label22.TabIndex = 129
        Me.Label22.Text = "库存："
        '
        'ByStoreNumTextBox2
        '
        Me.ByStoreNumTextBox2.Location = New System.Drawing.Point(913, 65)
        Me.ByStoreNumTextBox2.Name = "ByStoreNumTextBox2"
        Me.ByStoreNumTextBox2.Size = New System.Drawing.Size(52, 21)
        Me.ByStoreNumTextBox2.TabIndex = 128
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(878, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 130
        Me.Label7.Text = "=><="
        '
        'ByStoreNumTextBox1
        '
        Me.ByStoreNumTextBox1.Location = New System.Drawing.Point(820, 65)
        Me.ByStoreNumTextBox1.Name = "ByStoreNumTextBox1"
        Me.ByStoreNumTextBox1.Size = New System.Drawing.Size(52, 21)
        Me.ByStoreNumTextBox1.TabIndex = 127
        '
        'MoneyCountButton
        '
        Me.MoneyCountButton.Location = New System.Drawing.Point(543, 665)
        Me.MoneyCountButton.Name = "MoneyCountButton"
        Me.MoneyCountButton.Size = New System.Drawing.Size(104, 37)
        Me.MoneyCountButton.TabIndex = 131
        Me.MoneyCountButton.Text = "结算"
        Me.MoneyCountButton.UseVisualStyleBackColor = True
        '
        'LoadMyDescribeCheckBox
        '
        Me.LoadMyDescribeCheckBox.AutoSize = True
        Me.LoadMyDescribeCheckBox.Location = New System.Drawing.Point(857, 350)
        Me.LoadMyDescribeCheckBox.Name = "LoadMyDescribeCheckBox"
        Me.LoadMyDescribeCheckBox.Size = New System.Drawing.Size(132, 16)
        Me.LoadMyDescribeCheckBox.TabIndex = 132
        Me.LoadMyDescribeCheckBox.Text = "导入商品描述到备注"
        Me.LoadMyDescribeCheckBox.UseVisualStyleBackColor = True
        '
        'ProductIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.LoadMyDescribeCheckBox)
        Me.Controls.Add(Me.MoneyCountButton)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.ByStoreNumTextBox2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ByStoreNumTextBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CreatorComboBox)
        Me.Controls.Add(Me.ExcelButton)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.ByBarcodeTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SupplierComboBox)
        Me.Controls.Add(Me.ProductCountLabel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DeleteProductInButton)
        Me.Controls.Add(Me.InSubmitButton)
        Me.Controls.Add(Me.ProductInDataGridView)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ByPriceInTextBox2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ByPriceInTextBox1)
        Me.Controls.Add(Me.ByIDTextBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ByNameTextBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ShowAllButton)
        Me.Controls.Add(Me.ShowButton)
        Me.Controls.Add(Me.ProductDataGridView)
        Me.Controls.Add(Me.ClassTreeView)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.Name = "ProductIn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ProductIn"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ProductDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductInDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ByPriceInTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ByPriceInTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ByIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ByNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ShowAllButton As System.Windows.Forms.Button
    Friend WithEvents ShowButton As System.Windows.Forms.Button
    Friend WithEvents ProductDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ClassTreeView As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProductInDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents InSubmitButton As System.Windows.Forms.Button
    Friend WithEvents DeleteProductInButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProductCountLabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SupplierComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ByBarcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ExcelButton As System.Windows.Forms.Button
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents CreatorComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ByIDCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByStoreNumCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByPriceInCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByBarcodeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByClassCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ByStoreNumTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ByStoreNumTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MoneyCountButton As System.Windows.Forms.Button
    Friend WithEvents LoadMyDescribeCheckBox As System.Windows.Forms.CheckBox
End Class
