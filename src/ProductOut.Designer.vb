Partial Public Class ProductOut
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DeleteProductInButton = New System.Windows.Forms.Button()
        Me.ProductOutDataGridView = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProductGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ByStoreNumTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ByStoreNumTextBox1 = New System.Windows.Forms.TextBox()
        Me.ByBarcodeTextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ByPriceInTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ByPriceInTextBox1 = New System.Windows.Forms.TextBox()
        Me.ByIDTextBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ByNameTextBox = New System.Windows.Forms.TextBox()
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
        Me.OutSubmitButton = New System.Windows.Forms.Button()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.SellerComboBox = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProductCountLabel = New System.Windows.Forms.Label()
        Me.ExcelButton = New System.Windows.Forms.Button()
        Me.PriceGroupBox = New System.Windows.Forms.GroupBox()
        Me.ByPriceWholeSaleRadioButton3 = New System.Windows.Forms.RadioButton()
        Me.ByPriceWholeSaleRadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ByPriceWholeSaleRadioButton = New System.Windows.Forms.RadioButton()
        Me.ByPriceOutVipRadioButton = New System.Windows.Forms.RadioButton()
        Me.ByPriceOutRadioButton = New System.Windows.Forms.RadioButton()
        Me.CreatorComboBox = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MoneyCountButton = New System.Windows.Forms.Button()
        Me.LoadMyDescribeCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.ProductOutDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProductGroupBox.SuspendLayout()
        CType(Me.ProductDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PriceGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(589, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(203, 14)
        Me.Label3.TabIndex = 112
        Me.Label3.Text = "(双击商品可进入当前出库单)"
        '
        'DeleteProductInButton
        '
        Me.DeleteProductInButton.Location = New System.Drawing.Point(854, 610)
        Me.DeleteProductInButton.Name = "DeleteProductInButton"
        Me.DeleteProductInButton.Size = New System.Drawing.Size(114, 30)
        Me.DeleteProductInButton.TabIndex = 111
        Me.DeleteProductInButton.Text = "删除当前产品"
        Me.DeleteProductInButton.UseVisualStyleBackColor = True
        '
        'ProductOutDataGridView
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductOutDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ProductOutDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ProductOutDataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.ProductOutDataGridView.Location = New System.Drawing.Point(15, 401)
        Me.ProductOutDataGridView.Name = "ProductOutDataGridView"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductOutDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ProductOutDataGridView.RowTemplate.Height = 23
        Me.ProductOutDataGridView.Size = New System.Drawing.Size(819, 267)
        Me.ProductOutDataGridView.TabIndex = 110
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 386)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "当前出库单："
        '
        'ProductGroupBox
        '
        Me.ProductGroupBox.Controls.Add(Me.Label22)
        Me.ProductGroupBox.Controls.Add(Me.ByStoreNumTextBox2)
        Me.ProductGroupBox.Controls.Add(Me.Label7)
        Me.ProductGroupBox.Controls.Add(Me.ByStoreNumTextBox1)
        Me.ProductGroupBox.Controls.Add(Me.ByBarcodeTextBox)
        Me.ProductGroupBox.Controls.Add(Me.Label5)
        Me.ProductGroupBox.Controls.Add(Me.ByPriceInTextBox2)
        Me.ProductGroupBox.Controls.Add(Me.Label10)
        Me.ProductGroupBox.Controls.Add(Me.ByPriceInTextBox1)
        Me.ProductGroupBox.Controls.Add(Me.ByIDTextBox)
        Me.ProductGroupBox.Controls.Add(Me.Label11)
        Me.ProductGroupBox.Controls.Add(Me.Label12)
        Me.ProductGroupBox.Controls.Add(Me.Label13)
        Me.ProductGroupBox.Controls.Add(Me.ByNameTextBox)
        Me.ProductGroupBox.Controls.Add(Me.ByIDCheckBox)
        Me.ProductGroupBox.Controls.Add(Me.ByStoreNumCheckBox)
        Me.ProductGroupBox.Controls.Add(Me.ByPriceInCheckBox)
        Me.ProductGroupBox.Controls.Add(Me.ByBarcodeCheckBox)
        Me.ProductGroupBox.Controls.Add(Me.ByNameCheckBox)
        Me.ProductGroupBox.Controls.Add(Me.ByClassCheckBox)
        Me.ProductGroupBox.Location = New System.Drawing.Point(15, 7)
        Me.ProductGroupBox.Name = "ProductGroupBox"
        Me.ProductGroupBox.Size = New System.Drawing.Size(989, 73)
        Me.ProductGroupBox.TabIndex = 100
        Me.ProductGroupBox.TabStop = False
        Me.ProductGroupBox.Text = "查找产品"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(778, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 12)
        Me.Label22.TabIndex = 147
        Me.Label22.Text = "库存："
        '
        'ByStoreNumTextBox2
        '
        Me.ByStoreNumTextBox2.Location = New System.Drawing.Point(918, 40)
        Me.ByStoreNumTextBox2.Name = "ByStoreNumTextBox2"
        Me.ByStoreNumTextBox2.Size = New System.Drawing.Size(52, 21)
        Me.ByStoreNumTextBox2.TabIndex = 146
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(883, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 148
        Me.Label7.Text = "=><="
        '
        'ByStoreNumTextBox1
        '
        Me.ByStoreNumTextBox1.Location = New System.Drawing.Point(825, 40)
        Me.ByStoreNumTextBox1.Name = "ByStoreNumTextBox1"
        Me.ByStoreNumTextBox1.Size = New System.Drawing.Size(52, 21)
        Me.ByStoreNumTextBox1.TabIndex = 145
        '
        'ByBarcodeTextBox
        '
        Me.ByBarcodeTextBox.Location = New System.Drawing.Point(409, 40)
        Me.ByBarcodeTextBox.Name = "ByBarcodeTextBox"
        Me.ByBarcodeTextBox.Size = New System.Drawing.Size(151, 21)
        Me.ByBarcodeTextBox.TabIndex = 144
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(358, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 143
        Me.Label5.Text = "条形码："
        '
        'ByPriceInTextBox2
        '
        Me.ByPriceInTextBox2.Location = New System.Drawing.Point(714, 40)
        Me.ByPriceInTextBox2.Name = "ByPriceInTextBox2"
        Me.ByPriceInTextBox2.Size = New System.Drawing.Size(52, 21)
        Me.ByPriceInTextBox2.TabIndex = 142
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(680, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 141
        Me.Label10.Text = "=><="
        '
        'ByPriceInTextBox1
        '
        Me.ByPriceInTextBox1.Location = New System.Drawing.Point(622, 40)
        Me.ByPriceInTextBox1.Name = "ByPriceInTextBox1"
        Me.ByPriceInTextBox1.Size = New System.Drawing.Size(52, 21)
        Me.ByPriceInTextBox1.TabIndex = 140
        '
        'ByIDTextBox
        '
        Me.ByIDTextBox.Location = New System.Drawing.Point(134, 40)
        Me.ByIDTextBox.Name = "ByIDTextBox"
        Me.ByIDTextBox.Size = New System.Drawing.Size(41, 21)
        Me.ByIDTextBox.TabIndex = 139
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(82, 44)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 138
        Me.Label11.Text = "产品ID："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(575, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 137
        Me.Label12.Text = "价格："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(184, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "名称："
        '
        'ByNameTextBox
        '
        Me.ByNameTextBox.Location = New System.Drawing.Point(232, 40)
        Me.ByNameTextBox.Name = "ByNameTextBox"
        Me.ByNameTextBox.Size = New System.Drawing.Size(112, 21)
        Me.ByNameTextBox.TabIndex = 135
        '
        'ByIDCheckBox
        '
        Me.ByIDCheckBox.AutoSize = True
        Me.ByIDCheckBox.Location = New System.Drawing.Point(84, 20)
        Me.ByIDCheckBox.Name = "ByIDCheckBox"
        Me.ByIDCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByIDCheckBox.TabIndex = 131
        Me.ByIDCheckBox.Text = "按产品ID"
        Me.ByIDCheckBox.UseVisualStyleBackColor = True
        '
        'ByStoreNumCheckBox
        '
        Me.ByStoreNumCheckBox.AutoSize = True
        Me.ByStoreNumCheckBox.Location = New System.Drawing.Point(780, 20)
        Me.ByStoreNumCheckBox.Name = "ByStoreNumCheckBox"
        Me.ByStoreNumCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByStoreNumCheckBox.TabIndex = 134
        Me.ByStoreNumCheckBox.Text = "按库存"
        Me.ByStoreNumCheckBox.UseVisualStyleBackColor = True
        '
        'ByPriceInCheckBox
        '
        Me.ByPriceInCheckBox.AutoSize = True
        Me.ByPriceInCheckBox.Location = New System.Drawing.Point(577, 20)
        Me.ByPriceInCheckBox.Name = "ByPriceInCheckBox"
        Me.ByPriceInCheckBox.Size = New System.Drawing.Size(108, 16)
        Me.ByPriceInCheckBox.TabIndex = 133
        Me.ByPriceInCheckBox.Text = "按价格(进货价)"
        Me.ByPriceInCheckBox.UseVisualStyleBackColor = True
        '
        'ByBarcodeCheckBox
        '
        Me.ByBarcodeCheckBox.AutoSize = True
        Me.ByBarcodeCheckBox.Location = New System.Drawing.Point(361, 20)
        Me.ByBarcodeCheckBox.Name = "ByBarcodeCheckBox"
        Me.ByBarcodeCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByBarcodeCheckBox.TabIndex = 132
        Me.ByBarcodeCheckBox.Text = "按条码"
        Me.ByBarcodeCheckBox.UseVisualStyleBackColor = True
        '
        'ByNameCheckBox
        '
        Me.ByNameCheckBox.AutoSize = True
        Me.ByNameCheckBox.Location = New System.Drawing.Point(191, 20)
        Me.ByNameCheckBox.Name = "ByNameCheckBox"
        Me.ByNameCheckBox.Size = New System.Drawing.Size(168, 16)
        Me.ByNameCheckBox.TabIndex = 130
        Me.ByNameCheckBox.Text = "按名称/品牌规格型号/描述"
        Me.ByNameCheckBox.UseVisualStyleBackColor = True
        '
        'ByClassCheckBox
        '
        Me.ByClassCheckBox.AutoSize = True
        Me.ByClassCheckBox.Location = New System.Drawing.Point(15, 20)
        Me.ByClassCheckBox.Name = "ByClassCheckBox"
        Me.ByClassCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByClassCheckBox.TabIndex = 129
        Me.ByClassCheckBox.Text = "按种类"
        Me.ByClassCheckBox.UseVisualStyleBackColor = True
        '
        'ShowAllButton
        '
        Me.ShowAllButton.Location = New System.Drawing.Point(394, 86)
        Me.ShowAllButton.Name = "ShowAllButton"
        Me.ShowAllButton.Size = New System.Drawing.Size(151, 26)
        Me.ShowAllButton.TabIndex = 99
        Me.ShowAllButton.Text = "显示所有(包含无效）"
        Me.ShowAllButton.UseVisualStyleBackColor = True
        '
        'ShowButton
        '
        Me.ShowButton.Location = New System.Drawing.Point(241, 86)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(144, 26)
        Me.ShowButton.TabIndex = 98
        Me.ShowButton.Text = "按查找条件显示"
        Me.ShowButton.UseVisualStyleBackColor = True
        '
        'ProductDataGridView
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ProductDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ProductDataGridView.DefaultCellStyle = DataGridViewCellStyle5
        Me.ProductDataGridView.Location = New System.Drawing.Point(236, 118)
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
        Me.ProductDataGridView.Size = New System.Drawing.Size(749, 217)
        Me.ProductDataGridView.TabIndex = 97
        '
        'ClassTreeView
        '
        Me.ClassTreeView.Location = New System.Drawing.Point(15, 98)
        Me.ClassTreeView.Name = "ClassTreeView"
        Me.ClassTreeView.Size = New System.Drawing.Size(190, 281)
        Me.ClassTreeView.TabIndex = 96
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "分类表"
        '
        'OutSubmitButton
        '
        Me.OutSubmitButton.Location = New System.Drawing.Point(160, 687)
        Me.OutSubmitButton.Name = "OutSubmitButton"
        Me.OutSubmitButton.Size = New System.Drawing.Size(115, 38)
        Me.OutSubmitButton.TabIndex = 113
        Me.OutSubmitButton.Text = "确认出库"
        Me.OutSubmitButton.UseVisualStyleBackColor = True
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(304, 687)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(106, 38)
        Me.PrintButton.TabIndex = 114
        Me.PrintButton.Text = "打印当前单"
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'SellerComboBox
        '
        Me.SellerComboBox.FormattingEnabled = True
        Me.SellerComboBox.Location = New System.Drawing.Point(840, 543)
        Me.SellerComboBox.Name = "SellerComboBox"
        Me.SellerComboBox.Size = New System.Drawing.Size(164, 20)
        Me.SellerComboBox.TabIndex = 115
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(854, 514)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 116
        Me.Label4.Text = "选择代理商："
        '
        'ProductCountLabel
        '
        Me.ProductCountLabel.AutoSize = True
        Me.ProductCountLabel.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ProductCountLabel.Location = New System.Drawing.Point(96, 386)
        Me.ProductCountLabel.Name = "ProductCountLabel"
        Me.ProductCountLabel.Size = New System.Drawing.Size(306, 14)
        Me.ProductCountLabel.TabIndex = 117
        Me.ProductCountLabel.Text = "共 0 种  0 件 总价格为 0 元  大写：零元"
        '
        'ExcelButton
        '
        Me.ExcelButton.Location = New System.Drawing.Point(439, 685)
        Me.ExcelButton.Name = "ExcelButton"
        Me.ExcelButton.Size = New System.Drawing.Size(106, 38)
        Me.ExcelButton.TabIndex = 118
        Me.ExcelButton.Text = "Excel打开"
        Me.ExcelButton.UseVisualStyleBackColor = True
        '
        'PriceGroupBox
        '
        Me.PriceGroupBox.Controls.Add(Me.ByPriceWholeSaleRadioButton3)
        Me.PriceGroupBox.Controls.Add(Me.ByPriceWholeSaleRadioButton2)
        Me.PriceGroupBox.Controls.Add(Me.ByPriceWholeSaleRadioButton)
        Me.PriceGroupBox.Controls.Add(Me.ByPriceOutVipRadioButton)
        Me.PriceGroupBox.Controls.Add(Me.ByPriceOutRadioButton)
        Me.PriceGroupBox.Location = New System.Drawing.Point(236, 341)
        Me.PriceGroupBox.Name = "PriceGroupBox"
        Me.PriceGroupBox.Size = New System.Drawing.Size(378, 38)
        Me.PriceGroupBox.TabIndex = 101
        Me.PriceGroupBox.TabStop = False
        Me.PriceGroupBox.Text = "出库价格选择"
        '
        'ByPriceWholeSaleRadioButton3
        '
        Me.ByPriceWholeSaleRadioButton3.AutoSize = True
        Me.ByPriceWholeSaleRadioButton3.Location = New System.Drawing.Point(301, 15)
        Me.ByPriceWholeSaleRadioButton3.Name = "ByPriceWholeSaleRadioButton3"
        Me.ByPriceWholeSaleRadioButton3.Size = New System.Drawing.Size(53, 16)
        Me.ByPriceWholeSaleRadioButton3.TabIndex = 4
        Me.ByPriceWholeSaleRadioButton3.TabStop = True
        Me.ByPriceWholeSaleRadioButton3.Text = "批发3"
        Me.ByPriceWholeSaleRadioButton3.UseVisualStyleBackColor = True
        '
        'ByPriceWholeSaleRadioButton2
        '
        Me.ByPriceWholeSaleRadioButton2.AutoSize = True
        Me.ByPriceWholeSaleRadioButton2.Location = New System.Drawing.Point(222, 15)
        Me.ByPriceWholeSaleRadioButton2.Name = "ByPriceWholeSaleRadioButton2"
        Me.ByPriceWholeSaleRadioButton2.Size = New System.Drawing.Size(53, 16)
        Me.ByPriceWholeSaleRadioButton2.TabIndex = 3
        Me.ByPriceWholeSaleRadioButton2.TabStop = True
        Me.ByPriceWholeSaleRadioButton2.Text = "批发2"
        Me.ByPriceWholeSaleRadioButton2.UseVisualStyleBackColor = True
        '
        'ByPriceWholeSaleRadioButton
        '
        Me.ByPriceWholeSaleRadioButton.AutoSize = True
        Me.ByPriceWholeSaleRadioButton.Location = New System.Drawing.Point(153, 16)
        Me.ByPriceWholeSaleRadioButton.Name = "ByPriceWholeSaleRadioButton"
        Me.ByPriceWholeSaleRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.ByPriceWholeSaleRadioButton.TabIndex = 2
        Me.ByPriceWholeSaleRadioButton.TabStop = True
        Me.ByPriceWholeSaleRadioButton.Text = "批发"
        Me.ByPriceWholeSaleRadioButton.UseVisualStyleBackColor = True
        '
        'ByPriceOutVipRadioButton
        '
        Me.ByPriceOutVipRadioButton.AutoSize = True
        Me.ByPriceOutVipRadioButton.Location = New System.Drawing.Point(85, 16)
        Me.ByPriceOutVipRadioButton.Name = "ByPriceOutVipRadioButton"
        Me.ByPriceOutVipRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.ByPriceOutVipRadioButton.TabIndex = 1
        Me.ByPriceOutVipRadioButton.TabStop = True
        Me.ByPriceOutVipRadioButton.Text = "会员"
        Me.ByPriceOutVipRadioButton.UseVisualStyleBackColor = True
        '
        'ByPriceOutRadioButton
        '
        Me.ByPriceOutRadioButton.AutoSize = True
        Me.ByPriceOutRadioButton.Location = New System.Drawing.Point(17, 16)
        Me.ByPriceOutRadioButton.Name = "ByPriceOutRadioButton"
        Me.ByPriceOutRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.ByPriceOutRadioButton.TabIndex = 0
        Me.ByPriceOutRadioButton.TabStop = True
        Me.ByPriceOutRadioButton.Text = "零售"
        Me.ByPriceOutRadioButton.UseVisualStyleBackColor = True
        '
        'CreatorComboBox
        '
        Me.CreatorComboBox.FormattingEnabled = True
        Me.CreatorComboBox.Location = New System.Drawing.Point(840, 449)
        Me.CreatorComboBox.Name = "CreatorComboBox"
        Me.CreatorComboBox.Size = New System.Drawing.Size(164, 20)
        Me.CreatorComboBox.TabIndex = 121
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(852, 423)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "选择操作者："
        '
        'MoneyCountButton
        '
        Me.MoneyCountButton.Location = New System.Drawing.Point(573, 684)
        Me.MoneyCountButton.Name = "MoneyCountButton"
        Me.MoneyCountButton.Size = New System.Drawing.Size(99, 38)
        Me.MoneyCountButton.TabIndex = 123
        Me.MoneyCountButton.Text = "结算"
        Me.MoneyCountButton.UseVisualStyleBackColor = True
        '
        'LoadMyDescribeCheckBox
        '
        Me.LoadMyDescribeCheckBox.AutoSize = True
        Me.LoadMyDescribeCheckBox.Location = New System.Drawing.Point(853, 341)
        Me.LoadMyDescribeCheckBox.Name = "LoadMyDescribeCheckBox"
        Me.LoadMyDescribeCheckBox.Size = New System.Drawing.Size(132, 16)
        Me.LoadMyDescribeCheckBox.TabIndex = 124
        Me.LoadMyDescribeCheckBox.Text = "导入商品描述到备注"
        Me.LoadMyDescribeCheckBox.UseVisualStyleBackColor = True
        '
        'ProductOut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.LoadMyDescribeCheckBox)
        Me.Controls.Add(Me.MoneyCountButton)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CreatorComboBox)
        Me.Controls.Add(Me.PriceGroupBox)
        Me.Controls.Add(Me.ExcelButton)
        Me.Controls.Add(Me.ProductCountLabel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SellerComboBox)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.OutSubmitButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DeleteProductInButton)
        Me.Controls.Add(Me.ProductOutDataGridView)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProductGroupBox)
        Me.Controls.Add(Me.ShowAllButton)
        Me.Controls.Add(Me.ShowButton)
        Me.Controls.Add(Me.ProductDataGridView)
        Me.Controls.Add(Me.ClassTreeView)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.Name = "ProductOut"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ProductOut"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ProductOutDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProductGroupBox.ResumeLayout(False)
        Me.ProductGroupBox.PerformLayout()
        CType(Me.ProductDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PriceGroupBox.ResumeLayout(False)
        Me.PriceGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
