Partial Class ProductManage
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.IDTextBox = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SubmitButton = New System.Windows.Forms.Button()
        Me.ClassComboBox = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ChangeButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.ShowAllButton = New System.Windows.Forms.Button()
        Me.ShowButton = New System.Windows.Forms.Button()
        Me.ProductDataGridView = New System.Windows.Forms.DataGridView()
        Me.ClassTreeView = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ByLessNormalStoreCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ByIDCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByStoreNumCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByPriceInCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByBarcodeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByNameCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByClassCheckBox = New System.Windows.Forms.CheckBox()
        Me.ByNameTextBox = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ByStoreNumTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ByStoreNumTextBox1 = New System.Windows.Forms.TextBox()
        Me.ByPriceInTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ByPriceInTextBox1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ByBarcodeTextBox = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ByIDTextBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.StoreNumTextBox = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.StandardTextBox = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ModelTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PriceOutVipTextBox = New System.Windows.Forms.TextBox()
        Me.PriceOutTextBox = New System.Windows.Forms.TextBox()
        Me.PriceWholeSaleTextBox3 = New System.Windows.Forms.TextBox()
        Me.PriceWholeSaleTextBox2 = New System.Windows.Forms.TextBox()
        Me.PriceWholeSaleTextBox = New System.Windows.Forms.TextBox()
        Me.PriceInTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PackageNumTextBox = New System.Windows.Forms.TextBox()
        Me.DescribeTextBox = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.BarcodeTextBox = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.UnitComboBox = New System.Windows.Forms.ComboBox()
        Me.NormalStoreNumTextBox = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ExcelButton = New System.Windows.Forms.Button()
        Me.StoreCountButton = New System.Windows.Forms.Button()
        Me.IsValidCheckBox = New System.Windows.Forms.CheckBox()
        Me.BrandTextBox = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CountTotalPriceButton = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ProductDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'IDTextBox
        '
        Me.IDTextBox.Location = New System.Drawing.Point(506, 440)
        Me.IDTextBox.Name = "IDTextBox"
        Me.IDTextBox.ReadOnly = True
        Me.IDTextBox.Size = New System.Drawing.Size(37, 21)
        Me.IDTextBox.TabIndex = 66
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(471, 443)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "ID："
        '
        'SubmitButton
        '
        Me.SubmitButton.Enabled = False
        Me.SubmitButton.Location = New System.Drawing.Point(276, 702)
        Me.SubmitButton.Name = "SubmitButton"
        Me.SubmitButton.Size = New System.Drawing.Size(180, 26)
        Me.SubmitButton.TabIndex = 96
        Me.SubmitButton.Text = "确认提交"
        Me.SubmitButton.UseVisualStyleBackColor = True
        '
        'ClassComboBox
        '
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.Location = New System.Drawing.Point(143, 469)
        Me.ClassComboBox.Name = "ClassComboBox"
        Me.ClassComboBox.Size = New System.Drawing.Size(296, 20)
        Me.ClassComboBox.TabIndex = 80
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(63, 472)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "所属分类："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DeleteButton)
        Me.GroupBox2.Controls.Add(Me.ChangeButton)
        Me.GroupBox2.Controls.Add(Me.AddButton)
        Me.GroupBox2.Location = New System.Drawing.Point(22, 361)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(719, 56)
        Me.GroupBox2.TabIndex = 49
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "产品管理"
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(267, 18)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(96, 26)
        Me.DeleteButton.TabIndex = 78
        Me.DeleteButton.Text = "删除"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'ChangeButton
        '
        Me.ChangeButton.Location = New System.Drawing.Point(147, 18)
        Me.ChangeButton.Name = "ChangeButton"
        Me.ChangeButton.Size = New System.Drawing.Size(96, 26)
        Me.ChangeButton.TabIndex = 77
        Me.ChangeButton.Text = "更改"
        Me.ChangeButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(23, 18)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(96, 26)
        Me.AddButton.TabIndex = 76
        Me.AddButton.Text = "录入"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'ShowAllButton
        '
        Me.ShowAllButton.Location = New System.Drawing.Point(364, 90)
        Me.ShowAllButton.Name = "ShowAllButton"
        Me.ShowAllButton.Size = New System.Drawing.Size(182, 26)
        Me.ShowAllButton.TabIndex = 73
        Me.ShowAllButton.Text = "显示所有(包含无效或无类别）"
        Me.ShowAllButton.UseVisualStyleBackColor = True
        '
        'ShowButton
        '
        Me.ShowButton.Location = New System.Drawing.Point(243, 90)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(105, 26)
        Me.ShowButton.TabIndex = 72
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
        Me.ProductDataGridView.Location = New System.Drawing.Point(220, 119)
        Me.ProductDataGridView.Name = "ProductDataGridView"
        Me.ProductDataGridView.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProductDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ProductDataGridView.RowTemplate.Height = 23
        Me.ProductDataGridView.Size = New System.Drawing.Size(784, 238)
        Me.ProductDataGridView.TabIndex = 46
        '
        'ClassTreeView
        '
        Me.ClassTreeView.Location = New System.Drawing.Point(22, 107)
        Me.ClassTreeView.Name = "ClassTreeView"
        Me.ClassTreeView.Size = New System.Drawing.Size(190, 250)
        Me.ClassTreeView.TabIndex = 45
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "分类表"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ByLessNormalStoreCheckBox)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.ByIDCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByStoreNumCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByPriceInCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByBarcodeCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByNameCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByClassCheckBox)
        Me.GroupBox1.Controls.Add(Me.ByNameTextBox)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.ByStoreNumTextBox2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ByStoreNumTextBox1)
        Me.GroupBox1.Controls.Add(Me.ByPriceInTextBox2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.ByPriceInTextBox1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.ByBarcodeTextBox)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.ByIDTextBox)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(980, 75)
        Me.GroupBox1.TabIndex = 67
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查找产品"
        '
        'ByLessNormalStoreCheckBox
        '
        Me.ByLessNormalStoreCheckBox.AutoSize = True
        Me.ByLessNormalStoreCheckBox.Location = New System.Drawing.Point(4, 48)
        Me.ByLessNormalStoreCheckBox.Name = "ByLessNormalStoreCheckBox"
        Me.ByLessNormalStoreCheckBox.Size = New System.Drawing.Size(96, 16)
        Me.ByLessNormalStoreCheckBox.TabIndex = 124
        Me.ByLessNormalStoreCheckBox.Text = "低于正常库存"
        Me.ByLessNormalStoreCheckBox.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(396, 50)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(41, 12)
        Me.Label28.TabIndex = 123
        Me.Label28.Text = "条码："
        '
        'ByIDCheckBox
        '
        Me.ByIDCheckBox.AutoSize = True
        Me.ByIDCheckBox.Location = New System.Drawing.Point(108, 20)
        Me.ByIDCheckBox.Name = "ByIDCheckBox"
        Me.ByIDCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.ByIDCheckBox.TabIndex = 67
        Me.ByIDCheckBox.Text = "按产品ID"
        Me.ByIDCheckBox.UseVisualStyleBackColor = True
        '
        'ByStoreNumCheckBox
        '
        Me.ByStoreNumCheckBox.AutoSize = True
        Me.ByStoreNumCheckBox.Location = New System.Drawing.Point(779, 20)
        Me.ByStoreNumCheckBox.Name = "ByStoreNumCheckBox"
        Me.ByStoreNumCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByStoreNumCheckBox.TabIndex = 122
        Me.ByStoreNumCheckBox.Text = "按库存"
        Me.ByStoreNumCheckBox.UseVisualStyleBackColor = True
        '
        'ByPriceInCheckBox
        '
        Me.ByPriceInCheckBox.AutoSize = True
        Me.ByPriceInCheckBox.Location = New System.Drawing.Point(571, 20)
        Me.ByPriceInCheckBox.Name = "ByPriceInCheckBox"
        Me.ByPriceInCheckBox.Size = New System.Drawing.Size(108, 16)
        Me.ByPriceInCheckBox.TabIndex = 121
        Me.ByPriceInCheckBox.Text = "按价格(进货价)"
        Me.ByPriceInCheckBox.UseVisualStyleBackColor = True
        '
        'ByBarcodeCheckBox
        '
        Me.ByBarcodeCheckBox.AutoSize = True
        Me.ByBarcodeCheckBox.Location = New System.Drawing.Point(400, 20)
        Me.ByBarcodeCheckBox.Name = "ByBarcodeCheckBox"
        Me.ByBarcodeCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByBarcodeCheckBox.TabIndex = 120
        Me.ByBarcodeCheckBox.Text = "按条码"
        Me.ByBarcodeCheckBox.UseVisualStyleBackColor = True
        '
        'ByNameCheckBox
        '
        Me.ByNameCheckBox.AutoSize = True
        Me.ByNameCheckBox.Location = New System.Drawing.Point(230, 20)
        Me.ByNameCheckBox.Name = "ByNameCheckBox"
        Me.ByNameCheckBox.Size = New System.Drawing.Size(168, 16)
        Me.ByNameCheckBox.TabIndex = 66
        Me.ByNameCheckBox.Text = "按名称/品牌规格型号/描述"
        Me.ByNameCheckBox.UseVisualStyleBackColor = True
        '
        'ByClassCheckBox
        '
        Me.ByClassCheckBox.AutoSize = True
        Me.ByClassCheckBox.Location = New System.Drawing.Point(6, 20)
        Me.ByClassCheckBox.Name = "ByClassCheckBox"
        Me.ByClassCheckBox.Size = New System.Drawing.Size(60, 16)
        Me.ByClassCheckBox.TabIndex = 65
        Me.ByClassCheckBox.Text = "按种类"
        Me.ByClassCheckBox.UseVisualStyleBackColor = True
        '
        'ByNameTextBox
        '
        Me.ByNameTextBox.Location = New System.Drawing.Point(268, 46)
        Me.ByNameTextBox.Name = "ByNameTextBox"
        Me.ByNameTextBox.Size = New System.Drawing.Size(113, 21)
        Me.ByNameTextBox.TabIndex = 65
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(230, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "名称："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(775, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 12)
        Me.Label22.TabIndex = 102
        Me.Label22.Text = "库存："
        '
        'ByStoreNumTextBox2
        '
        Me.ByStoreNumTextBox2.Location = New System.Drawing.Point(915, 46)
        Me.ByStoreNumTextBox2.Name = "ByStoreNumTextBox2"
        Me.ByStoreNumTextBox2.Size = New System.Drawing.Size(52, 21)
        Me.ByStoreNumTextBox2.TabIndex = 71
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(880, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "=><="
        '
        'ByStoreNumTextBox1
        '
        Me.ByStoreNumTextBox1.Location = New System.Drawing.Point(822, 46)
        Me.ByStoreNumTextBox1.Name = "ByStoreNumTextBox1"
        Me.ByStoreNumTextBox1.Size = New System.Drawing.Size(52, 21)
        Me.ByStoreNumTextBox1.TabIndex = 70
        '
        'ByPriceInTextBox2
        '
        Me.ByPriceInTextBox2.Location = New System.Drawing.Point(704, 46)
        Me.ByPriceInTextBox2.Name = "ByPriceInTextBox2"
        Me.ByPriceInTextBox2.Size = New System.Drawing.Size(52, 21)
        Me.ByPriceInTextBox2.TabIndex = 69
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(669, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "=><="
        '
        'ByPriceInTextBox1
        '
        Me.ByPriceInTextBox1.Location = New System.Drawing.Point(611, 46)
        Me.ByPriceInTextBox1.Name = "ByPriceInTextBox1"
        Me.ByPriceInTextBox1.Size = New System.Drawing.Size(52, 21)
        Me.ByPriceInTextBox1.TabIndex = 68
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(567, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "价格："
        '
        'ByBarcodeTextBox
        '
        Me.ByBarcodeTextBox.Location = New System.Drawing.Point(437, 46)
        Me.ByBarcodeTextBox.Name = "ByBarcodeTextBox"
        Me.ByBarcodeTextBox.Size = New System.Drawing.Size(126, 21)
        Me.ByBarcodeTextBox.TabIndex = 67
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(285, 50)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 12)
        Me.Label23.TabIndex = 106
        Me.Label23.Text = "条码："
        '
        'ByIDTextBox
        '
        Me.ByIDTextBox.Location = New System.Drawing.Point(151, 46)
        Me.ByIDTextBox.Name = "ByIDTextBox"
        Me.ByIDTextBox.Size = New System.Drawing.Size(68, 21)
        Me.ByIDTextBox.TabIndex = 66
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(104, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 71
        Me.Label11.Text = "产品ID："
        '
        'StoreNumTextBox
        '
        Me.StoreNumTextBox.Location = New System.Drawing.Point(143, 584)
        Me.StoreNumTextBox.Name = "StoreNumTextBox"
        Me.StoreNumTextBox.Size = New System.Drawing.Size(69, 21)
        Me.StoreNumTextBox.TabIndex = 87
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(87, 588)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 98
        Me.Label15.Text = "库存："
        '
        'StandardTextBox
        '
        Me.StandardTextBox.Location = New System.Drawing.Point(524, 499)
        Me.StandardTextBox.Name = "StandardTextBox"
        Me.StandardTextBox.Size = New System.Drawing.Size(138, 21)
        Me.StandardTextBox.TabIndex = 84
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(470, 503)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 96
        Me.Label14.Text = "规格："
        '
        'ModelTextBox
        '
        Me.ModelTextBox.Location = New System.Drawing.Point(301, 499)
        Me.ModelTextBox.Name = "ModelTextBox"
        Me.ModelTextBox.Size = New System.Drawing.Size(138, 21)
        Me.ModelTextBox.TabIndex = 83
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(247, 502)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "型号："
        '
        'PriceOutVipTextBox
        '
        Me.PriceOutVipTextBox.Location = New System.Drawing.Point(877, 609)
        Me.PriceOutVipTextBox.Name = "PriceOutVipTextBox"
        Me.PriceOutVipTextBox.Size = New System.Drawing.Size(72, 21)
        Me.PriceOutVipTextBox.TabIndex = 94
        '
        'PriceOutTextBox
        '
        Me.PriceOutTextBox.Location = New System.Drawing.Point(726, 609)
        Me.PriceOutTextBox.Name = "PriceOutTextBox"
        Me.PriceOutTextBox.Size = New System.Drawing.Size(71, 21)
        Me.PriceOutTextBox.TabIndex = 93
        '
        'PriceWholeSaleTextBox3
        '
        Me.PriceWholeSaleTextBox3.Location = New System.Drawing.Point(567, 609)
        Me.PriceWholeSaleTextBox3.Name = "PriceWholeSaleTextBox3"
        Me.PriceWholeSaleTextBox3.Size = New System.Drawing.Size(78, 21)
        Me.PriceWholeSaleTextBox3.TabIndex = 92
        '
        'PriceWholeSaleTextBox2
        '
        Me.PriceWholeSaleTextBox2.Location = New System.Drawing.Point(416, 609)
        Me.PriceWholeSaleTextBox2.Name = "PriceWholeSaleTextBox2"
        Me.PriceWholeSaleTextBox2.Size = New System.Drawing.Size(72, 21)
        Me.PriceWholeSaleTextBox2.TabIndex = 91
        '
        'PriceWholeSaleTextBox
        '
        Me.PriceWholeSaleTextBox.Location = New System.Drawing.Point(277, 609)
        Me.PriceWholeSaleTextBox.Name = "PriceWholeSaleTextBox"
        Me.PriceWholeSaleTextBox.Size = New System.Drawing.Size(71, 21)
        Me.PriceWholeSaleTextBox.TabIndex = 90
        '
        'PriceInTextBox
        '
        Me.PriceInTextBox.Location = New System.Drawing.Point(143, 609)
        Me.PriceInTextBox.Name = "PriceInTextBox"
        Me.PriceInTextBox.Size = New System.Drawing.Size(69, 21)
        Me.PriceInTextBox.TabIndex = 89
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(818, 613)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "会员价："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(669, 613)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 86
        Me.Label6.Text = "零售价："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(508, 613)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 12)
        Me.Label7.TabIndex = 85
        Me.Label7.Text = "批发价3："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(362, 613)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 12)
        Me.Label8.TabIndex = 84
        Me.Label8.Text = "批发价2："
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(227, 613)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 83
        Me.Label16.Text = "批发价："
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(75, 614)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 82
        Me.Label17.Text = "进货价："
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(87, 639)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 81
        Me.Label18.Text = "备注："
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(87, 566)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 80
        Me.Label19.Text = "单位："
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(75, 534)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 79
        Me.Label20.Text = "包装数："
        '
        'PackageNumTextBox
        '
        Me.PackageNumTextBox.Location = New System.Drawing.Point(143, 531)
        Me.PackageNumTextBox.Name = "PackageNumTextBox"
        Me.PackageNumTextBox.Size = New System.Drawing.Size(69, 21)
        Me.PackageNumTextBox.TabIndex = 85
        '
        'DescribeTextBox
        '
        Me.DescribeTextBox.Location = New System.Drawing.Point(143, 636)
        Me.DescribeTextBox.Multiline = True
        Me.DescribeTextBox.Name = "DescribeTextBox"
        Me.DescribeTextBox.Size = New System.Drawing.Size(806, 62)
        Me.DescribeTextBox.TabIndex = 95
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(471, 472)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 12)
        Me.Label21.TabIndex = 101
        Me.Label21.Text = "产品条码："
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(145, 440)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(151, 21)
        Me.NameTextBox.TabIndex = 79
        '
        'BarcodeTextBox
        '
        Me.BarcodeTextBox.Location = New System.Drawing.Point(542, 469)
        Me.BarcodeTextBox.Name = "BarcodeTextBox"
        Me.BarcodeTextBox.Size = New System.Drawing.Size(142, 21)
        Me.BarcodeTextBox.TabIndex = 81
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(63, 445)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 12)
        Me.Label24.TabIndex = 109
        Me.Label24.Text = "产品名称："
        '
        'UnitComboBox
        '
        Me.UnitComboBox.FormattingEnabled = True
        Me.UnitComboBox.Location = New System.Drawing.Point(143, 558)
        Me.UnitComboBox.Name = "UnitComboBox"
        Me.UnitComboBox.Size = New System.Drawing.Size(90, 20)
        Me.UnitComboBox.TabIndex = 86
        '
        'NormalStoreNumTextBox
        '
        Me.NormalStoreNumTextBox.Location = New System.Drawing.Point(416, 584)
        Me.NormalStoreNumTextBox.Name = "NormalStoreNumTextBox"
        Me.NormalStoreNumTextBox.Size = New System.Drawing.Size(73, 21)
        Me.NormalStoreNumTextBox.TabIndex = 88
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(325, 588)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(89, 12)
        Me.Label25.TabIndex = 111
        Me.Label25.Text = "正常库存数量："
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(558, 442)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 12)
        Me.Label26.TabIndex = 113
        Me.Label26.Text = "产品属性："
        '
        'ExcelButton
        '
        Me.ExcelButton.Location = New System.Drawing.Point(726, 90)
        Me.ExcelButton.Name = "ExcelButton"
        Me.ExcelButton.Size = New System.Drawing.Size(93, 26)
        Me.ExcelButton.TabIndex = 75
        Me.ExcelButton.Text = "导出Excel"
        Me.ExcelButton.UseVisualStyleBackColor = True
        '
        'StoreCountButton
        '
        Me.StoreCountButton.Location = New System.Drawing.Point(838, 90)
        Me.StoreCountButton.Name = "StoreCountButton"
        Me.StoreCountButton.Size = New System.Drawing.Size(151, 26)
        Me.StoreCountButton.TabIndex = 74
        Me.StoreCountButton.Text = "低于正常库存的商品"
        Me.StoreCountButton.UseVisualStyleBackColor = True
        Me.StoreCountButton.Visible = False
        '
        'IsValidCheckBox
        '
        Me.IsValidCheckBox.AutoSize = True
        Me.IsValidCheckBox.Location = New System.Drawing.Point(627, 440)
        Me.IsValidCheckBox.Name = "IsValidCheckBox"
        Me.IsValidCheckBox.Size = New System.Drawing.Size(48, 16)
        Me.IsValidCheckBox.TabIndex = 117
        Me.IsValidCheckBox.Text = "有效"
        Me.IsValidCheckBox.UseVisualStyleBackColor = True
        '
        'BrandTextBox
        '
        Me.BrandTextBox.Location = New System.Drawing.Point(143, 499)
        Me.BrandTextBox.Name = "BrandTextBox"
        Me.BrandTextBox.Size = New System.Drawing.Size(84, 21)
        Me.BrandTextBox.TabIndex = 82
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(87, 503)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 12)
        Me.Label27.TabIndex = 119
        Me.Label27.Text = "品牌："
        '
        'CountTotalPriceButton
        '
        Me.CountTotalPriceButton.Location = New System.Drawing.Point(560, 91)
        Me.CountTotalPriceButton.Name = "CountTotalPriceButton"
        Me.CountTotalPriceButton.Size = New System.Drawing.Size(148, 25)
        Me.CountTotalPriceButton.TabIndex = 120
        Me.CountTotalPriceButton.Text = "产品统计(按入库价统计)"
        Me.CountTotalPriceButton.UseVisualStyleBackColor = True
        '
        'ProductManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.CountTotalPriceButton)
        Me.Controls.Add(Me.BrandTextBox)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.IsValidCheckBox)
        Me.Controls.Add(Me.StoreCountButton)
        Me.Controls.Add(Me.ExcelButton)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.NormalStoreNumTextBox)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.UnitComboBox)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.BarcodeTextBox)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.StoreNumTextBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.StandardTextBox)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ModelTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PriceOutVipTextBox)
        Me.Controls.Add(Me.PriceOutTextBox)
        Me.Controls.Add(Me.PriceWholeSaleTextBox3)
        Me.Controls.Add(Me.PriceWholeSaleTextBox2)
        Me.Controls.Add(Me.PriceWholeSaleTextBox)
        Me.Controls.Add(Me.PriceInTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.PackageNumTextBox)
        Me.Controls.Add(Me.DescribeTextBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.IDTextBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.SubmitButton)
        Me.Controls.Add(Me.ClassComboBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ShowAllButton)
        Me.Controls.Add(Me.ShowButton)
        Me.Controls.Add(Me.ProductDataGridView)
        Me.Controls.Add(Me.ClassTreeView)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ProductManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ProductManage"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ProductDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
