' Sets up the stock-out form and fills its product list by category. On load it resets the search
' controls and defines the fixed columns of the outgoing-items grid. It then fills the seller and
' handler drop-downs from the database. Each later category selection in the tree reloads the
' product grid with that category's valid products. Every query opens its own ClassData connection
' and closes it right after the rows are read.
Partial Public Class ProductOut
    Inherits System.Windows.Forms.Form

    Private Sub ProductOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sender is the form itself. The property is set late-bound, which switches input to
        ' half-width mode.
        sender.ImeMode = Windows.Forms.ImeMode.OnHalf
        ' The tree is emptied before ShowClassList so that a repeated load does not duplicate
        ' nodes.
        ClassTreeView.Nodes.Clear()
        ShowClassList()
        ByPriceOutRadioButton.Select()
        ByBarcodeTextBox.Text = ""
        ByBarcodeCheckBox.Checked = True
        ByBarcodeTextBox.Focus()
        ' The handler drop-down is shown only when RoleCheck approves the current UserLevel for
        ' this form. Otherwise it stays hidden, though it is still filled below.
        CreatorComboBox.Visible = RoleCheck(UserLevel, "ProductOut")
        '-----------读入数据-----------
        ProductDataGridView.AllowUserToAddRows = False
        ' Columns are cleared and rebuilt by hand so that the grid always has exactly these ten.
        ' Each DataPropertyName must match a column name in whatever source is later bound to it.
        ProductOutDataGridView.Columns.Clear()
        ProductOutDataGridView.AllowUserToAddRows = False
        Dim Column1 = New DataGridViewTextBoxColumn
        Dim Column2 = New DataGridViewTextBoxColumn
        Dim Column3 = New DataGridViewTextBoxColumn
        Dim Column17 = New DataGridViewTextBoxColumn
        Dim Column4 = New DataGridViewTextBoxColumn
        Dim Column5 = New DataGridViewTextBoxColumn
        Dim Column6 = New DataGridViewTextBoxColumn
        Dim Column12 = New DataGridViewTextBoxColumn
        Dim Column13 = New DataGridViewTextBoxColumn
        Dim Column14 = New DataGridViewTextBoxColumn
        ' Name is set equal to DataPropertyName, so cells can be addressed by the same string as
        ' the data field.
        Column1.DataPropertyName = "ID"
        Column1.Name = "ID"
        Column1.HeaderText = "商品ID"
        Column1.ReadOnly = True
        Column2.DataPropertyName = "Name"
        Column2.Name = "Name"
        Column2.HeaderText = "产品名称"
        Column3.DataPropertyName = "ClassID"
        Column3.Name = "ClassID"
        Column3.HeaderText = "类别"
        Column3.ReadOnly = True
        Column17.DataPropertyName = "Model"
        Column17.Name = "Model"
        Column17.HeaderText = "型号"
        Column4.DataPropertyName = "PriceOut"
        Column4.Name = "PriceOut"
        Column4.HeaderText = "出库价"
        Column5.DataPropertyName = "OutNum"
        Column5.Name = "OutNum"
        Column5.HeaderText = "出库数量"
        Column6.DataPropertyName = "Unit"
        Column6.Name = "Unit"
        Column6.HeaderText = "单位"
        ' PriceCount is read-only because it is a computed subtotal rather than user input.
        Column12.DataPropertyName = "PriceCount"
        Column12.Name = "PriceCount"
        Column12.HeaderText = "小计"
        Column12.ReadOnly = True
        Column13.DataPropertyName = "Barcode"
        Column13.Name = "Barcode"
        Column13.HeaderText = "条形码"
        Column13.ReadOnly = True
        Column14.DataPropertyName = "MyDescribe"
        Column14.Name = "MyDescribe"
        Column14.HeaderText = "备注"
        ' Columns appear in the order they are added here, not in variable-number order, so Model
        ' sits between ClassID and PriceOut.
        ProductOutDataGridView.Columns.Add(Column1)
        ProductOutDataGridView.Columns.Add(Column2)
        ProductOutDataGridView.Columns.Add(Column3)
        ProductOutDataGridView.Columns.Add(Column17)
        ProductOutDataGridView.Columns.Add(Column4)
        ProductOutDataGridView.Columns.Add(Column5)
        ProductOutDataGridView.Columns.Add(Column6)
        ProductOutDataGridView.Columns.Add(Column12)
        ProductOutDataGridView.Columns.Add(Column13)
        ProductOutDataGridView.Columns.Add(Column14)
        '----------读入代理商-----------
        SellerComboBox.Items.Clear()
        ' A single ClassData is reused for two open/close cycles. If OpenDB fails, that combo is
        ' simply left empty.
        Dim ShopData As New ClassData
        If ShopData.OpenDB Then
            Dim tempDataSet As DataSet
            tempDataSet = ShopData.GetDataSet("select A.ID as 代理商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.Telephone as 电话,A.ContactName as 联系人,A.Address as 地址 from SellerMain A,SellerClass B Where A.ClassID=B.ClassID order by A.ClassID ", "Seller")
            For Each tempDataRow As DataRow In tempDataSet.Tables("Seller").Rows
                ' Each entry pairs the seller ID with display text of the form
                ' name-contact(class). For example, name N, contact C and class K give "N-C(K)".
                SellerComboBox.Items.Add(New item(tempDataRow.Item("代理商ID").ToString, tempDataRow.Item("名称").ToString + "-" + tempDataRow.Item("联系人").ToString + "(" + tempDataRow.Item("类别").ToString + ")"))
            Next
            ShopData.CloseDB()
        End If
        '----------读入经办人-----------
        CreatorComboBox.Items.Clear()
        If ShopData.OpenDB Then
            Dim tempDataSet As DataSet
            tempDataSet = ShopData.GetDataSet("select A.ID as 用户ID,A.UserName as 用户名,A.MyName as 名称,B.ClassName as 类别 from UserMain A,UserClass B Where A.ClassID=B.ClassID order by A.ClassID", "Creator")
            For Each tempDataRow As DataRow In tempDataSet.Tables("Creator").Rows
                CreatorComboBox.Items.Add(New item(tempDataRow.Item("用户ID").ToString, tempDataRow.Item("用户名").ToString + "-" + tempDataRow.Item("名称").ToString + "(" + tempDataRow.Item("类别").ToString + ")"))
            Next
            ShopData.CloseDB()
        End If
        Me.Text = "商品出库" + "-" + Modcon.CompanyName + "-" + Modcon.SoftInfo
    End Sub
    Private Sub ClassTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim ShopData As New ClassData
        If ShopData.OpenDB Then
            Dim tempDataSet As DataSet
            ' The selected node's Tag is run through Val, so a non-numeric tag becomes 0 and
            ' matches no ClassID. Only products with IsValid=1 are returned.
            tempDataSet = ShopData.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 And A.ClassID=" & Val(ClassTreeView.SelectedNode.Tag), "Product")
            ' The grid is rebound on every selection, replacing the previous category's rows.
            ProductDataGridView.DataSource = tempDataSet.Tables("Product").DefaultView
            ShopData.CloseDB()
        End If
    End Sub
End Class
