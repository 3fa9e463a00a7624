<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Config
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CompanyNameTextBox = New System.Windows.Forms.TextBox()
        Me.ContactNameTextBox = New System.Windows.Forms.TextBox()
        Me.TelephoneTextBox = New System.Windows.Forms.TextBox()
        Me.MobileTelephoneTextBox = New System.Windows.Forms.TextBox()
        Me.PostalCodeTextBox = New System.Windows.Forms.TextBox()
        Me.AddressTextBox = New System.Windows.Forms.TextBox()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.WebAddressTextBox = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FacsimileTextBox = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DescribeTextBox = New System.Windows.Forms.TextBox()
        Me.MyNoteTextBox = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.OtherInfoTextBox = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LeftMarginTextBox = New System.Windows.Forms.TextBox()
        Me.TopMarginTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(189, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "公司名称："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(189, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "负责人："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(189, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "办公电话："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(189, 215)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "手机："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(189, 269)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "地址："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(189, 242)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "邮编："
        '
        'CompanyNameTextBox
        '
        Me.CompanyNameTextBox.Location = New System.Drawing.Point(260, 78)
        Me.CompanyNameTextBox.Name = "CompanyNameTextBox"
        Me.CompanyNameTextBox.Size = New System.Drawing.Size(349, 21)
        Me.CompanyNameTextBox.TabIndex = 6
        '
        'ContactNameTextBox
        '
        Me.ContactNameTextBox.Location = New System.Drawing.Point(260, 118)
        Me.ContactNameTextBox.Name = "ContactNameTextBox"
        Me.ContactNameTextBox.Size = New System.Drawing.Size(124, 21)
        Me.ContactNameTextBox.TabIndex = 7
        '
        'TelephoneTextBox
        '
        Me.TelephoneTextBox.Location = New System.Drawing.Point(260, 149)
        Me.TelephoneTextBox.Name = "TelephoneTextBox"
        Me.TelephoneTextBox.Size = New System.Drawing.Size(175, 21)
        Me.TelephoneTextBox.TabIndex = 8
        '
        'MobileTelephoneTextBox
        '
        Me.MobileTelephoneTextBox.Location = New System.Drawing.Point(260, 212)
        Me.MobileTelephoneTextBox.Name = "MobileTelephoneTextBox"
        Me.MobileTelephoneTextBox.Size = New System.Drawing.Size(210, 21)
        Me.MobileTelephoneTextBox.TabIndex = 9
        '
        'PostalCodeTextBox
        '
        Me.PostalCodeTextBox.Location = New System.Drawing.Point(260, 239)
        Me.PostalCodeTextBox.Name = "PostalCodeTextBox"
        Me.PostalCodeTextBox.Size = New System.Drawing.Size(95, 21)
        Me.PostalCodeTextBox.TabIndex = 10
        '
        'AddressTextBox
        '
        Me.AddressTextBox.Location = New System.Drawing.Point(260, 266)
        Me.AddressTextBox.Name = "AddressTextBox"
        Me.AddressTextBox.Size = New System.Drawing.Size(349, 21)
        Me.AddressTextBox.TabIndex = 11
        '
        'EditButton
        '
        Me.EditButton.Location = New System.Drawing.Point(278, 514)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(77, 25)
        Me.EditButton.TabIndex = 12
        Me.EditButton.Text = "修改"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(393, 514)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(77, 25)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "关闭"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(189, 296)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "网址："
        '
        'WebAddressTextBox
        '
        Me.WebAddressTextBox.Location = New System.Drawing.Point(260, 293)
        Me.WebAddressTextBox.Name = "WebAddressTextBox"
        Me.WebAddressTextBox.Size = New System.Drawing.Size(349, 21)
        Me.WebAddressTextBox.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(337, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "公司信息设置"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(189, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "传真号码："
        '
        'FacsimileTextBox
        '
        Me.FacsimileTextBox.Location = New System.Drawing.Point(260, 179)
        Me.FacsimileTextBox.Name = "FacsimileTextBox"
        Me.FacsimileTextBox.Size = New System.Drawing.Size(175, 21)
        Me.FacsimileTextBox.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(258, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(233, 12)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "（与打印信息关联，请用80列打印纸打印）"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(28, 324)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "备注："
        '
        'DescribeTextBox
        '
        Me.DescribeTextBox.Location = New System.Drawing.Point(75, 320)
        Me.DescribeTextBox.Multiline = True
        Me.DescribeTextBox.Name = "DescribeTextBox"
        Me.DescribeTextBox.Size = New System.Drawing.Size(689, 50)
        Me.DescribeTextBox.TabIndex = 21
        '
        'MyNoteTextBox
        '
        Me.MyNoteTextBox.Location = New System.Drawing.Point(75, 376)
        Me.MyNoteTextBox.Multiline = True
        Me.MyNoteTextBox.Name = "MyNoteTextBox"
        Me.MyNoteTextBox.Size = New System.Drawing.Size(689, 49)
        Me.MyNoteTextBox.TabIndex = 23
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(28, 380)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "通知："
        '
        'OtherInfoTextBox
        '
        Me.OtherInfoTextBox.Location = New System.Drawing.Point(75, 431)
        Me.OtherInfoTextBox.Multiline = True
        Me.OtherInfoTextBox.Name = "OtherInfoTextBox"
        Me.OtherInfoTextBox.Size = New System.Drawing.Size(689, 49)
        Me.OtherInfoTextBox.TabIndex = 25
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(28, 435)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "其它："
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(189, 489)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(191, 12)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "打印机设置(单位：像素) 左边距："
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(460, 489)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "上边距："
        '
        'LeftMarginTextBox
        '
        Me.LeftMarginTextBox.Location = New System.Drawing.Point(381, 486)
        Me.LeftMarginTextBox.Name = "LeftMarginTextBox"
        Me.LeftMarginTextBox.Size = New System.Drawing.Size(63, 21)
        Me.LeftMarginTextBox.TabIndex = 28
        '
        'TopMarginTextBox
        '
        Me.TopMarginTextBox.Location = New System.Drawing.Point(509, 486)
        Me.TopMarginTextBox.Name = "TopMarginTextBox"
        Me.TopMarginTextBox.Size = New System.Drawing.Size(61, 21)
        Me.TopMarginTextBox.TabIndex = 29
        '
        'Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.TopMarginTextBox)
        Me.Controls.Add(Me.LeftMarginTextBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.OtherInfoTextBox)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.MyNoteTextBox)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.DescribeTextBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.FacsimileTextBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.WebAddressTextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.AddressTextBox)
        Me.Controls.Add(Me.PostalCodeTextBox)
        Me.Controls.Add(Me.MobileTelephoneTextBox)
        Me.Controls.Add(Me.TelephoneTextBox)
        Me.Controls.Add(Me.ContactNameTextBox)
        Me.Controls.Add(Me.CompanyNameTextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Config"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CompanyNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TelephoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MobileTelephoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PostalCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents WebAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FacsimileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DescribeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MyNoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents OtherInfoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LeftMarginTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TopMarginTextBox As System.Windows.Forms.TextBox
End Class
