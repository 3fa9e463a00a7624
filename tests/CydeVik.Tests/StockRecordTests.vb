''' <summary>
''' Drives the stock-in and stock-out record windows: filtering, the count line, revoking, editing,
''' remarks, the profit count and the date range. Each record class saves two lists through the
''' entry window in its constructor, then clears the messages so every test sees only its own. Open
''' clicks the menu item and returns the form's default instance. Shown runs the query and flattens
''' the grid into name-and-list tokens. The date range class writes its records with plain SQL
''' instead, so it can set their times.
''' </summary>
Public Class StockInRecordTests
    Inherits StockTests

    ''' <summary>
    ''' Stock-in list 1 holds 可乐 and 雪碧, list 2 可乐, each one at its purchase price, saved
    ''' through 商品入库: 可乐 stands at 12, 雪碧 at 6.
    ''' </summary>
    Public Sub New()
        Stock.SaveList(Main, "ProductInButton", "6901", "6902")
        Stock.SaveList(Main, "ProductInButton", "6901")
        ' Clearing drops the boxes shown while saving, so each test's message assertions start
        ' empty.
        Ui.Messages.Clear()
    End Sub

    Private Function Open() As CydeVik.ProductInManage
        Main.ProductInManageToolStripMenuItem.PerformClick()
        Return CydeVik.My.Forms.ProductInManage
    End Function

    ''' <summary>Runs the query; returns the rows shown, as 产品名称 by 入库单号.</summary>
    Private Function Shown(ByVal Form As CydeVik.ProductInManage) As String
        Form.ShowButton.PerformClick()
        Return Stock.Shown(Form.ProductInDataGridView, "产品名称", "入库单号")
    End Function

    <Fact>
    Public Sub QueriesWithEachFilter()
        Dim Form = Open()
        Assert.Equal("可乐1 雪碧1 可乐2", Shown(Form))
        ' Each record counts as a kind, so 可乐 on both lists makes 3 kinds; the total is 2.0 + 2.5
        ' + 2.0 = 6.50.
        Assert.Equal("共 3 种  3 件    总价格为 ￥6.50 元  大写：陆元伍角", Form.ProductCountLabel.Text)
        Form.ByListCheckBox.Checked = True
        ' The assertion below shows that index 1 holds list 1.
        Form.ListComboBox.SelectedIndex = 1
        ' The 17 characters are the prefix (2), the year (4), "-00000001" (9) and " (" (2): 2 + 4
        ' + 9 + 2 = 17.
        Assert.Equal("I-" & Now.Year & "-00000001 (", Left(Form.ListComboBox.Text, 17))
        Assert.Equal("可乐1 雪碧1", Shown(Form))
        Form.ByProductClassCheckBox.Checked = True
        Form.ClassComboBox.SelectedIndex = 0
        Form.ByCreatorCheckBox.Checked = True
        Form.CreatorComboBox.SelectedIndex = 0
        Form.BySupplierCheckBox.Checked = True
        Form.SupplierComboBox.SelectedIndex = 0
        ' The class, creator and supplier at index 0 match both records of list 1, so adding them
        ' changes nothing.
        Assert.Equal("可乐1 雪碧1", Shown(Form))
        Form.ByListCheckBox.Checked = False
        Form.ByProductIDCheckBox.Checked = True
        ' With the list filter off again, the product ID alone picks 雪碧 from every list.
        Form.ByProductIDTextBox.Text = Sprite
        Assert.Equal("雪碧1", Shown(Form))
        Form.ByProductIDCheckBox.Checked = False
        Form.ByBarcodeCheckBox.Checked = True
        Form.ByBarcodeTextBox.Text = "6901"
        Assert.Equal("可乐1 可乐2", Shown(Form))
        Form.ByBarcodeCheckBox.Checked = False
        Form.ByProductNameCheckBox.Checked = True
        ' Part of a name is enough: "雪" finds 雪碧.
        Form.ByProductNameTextBox.Text = "雪"
        Assert.Equal("雪碧1", Shown(Form))
        Form.ByDateTimePicker1.Value = Today.AddDays(1)
        Form.ByDateTimePicker2.Value = Today.AddDays(1)
        ' Both ends set to tomorrow leave out every record written today.
        Assert.Equal("", Shown(Form))
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub RevokesTheSelectedThenAllShown()
        Dim Form = Open()
        Shown(Form)
        ' Row 1 is 雪碧 on list 1, bought at 2.50.
        Stock.Pick(Form.ProductInDataGridView, 1)
        Ui.Answering(Sub() Form.SelectRevokeButton.PerformClick())
        Assert.Equal({"确定撤销当前入库商品？！该操作将还原当前商品库存数据！", "操作成功!" & vbLf & "共撤销1种 1件 总价格： ￥2.50 元  " & vbLf & "大写：贰元伍角"}, Ui.Messages)
        ' Revoking the stock-in takes its unit off again: 6 − 1 = 5.
        Assert.Equal("5", StoreNum(Sprite))
        ' Revoked records drop out of the default query, and checking IsValidCheckBox brings them
        ' back.
        Assert.Equal("可乐1 可乐2", Shown(Form))
        Form.IsValidCheckBox.Checked = True
        Assert.Equal("可乐1 雪碧1 可乐2", Shown(Form))
        ' Revoking everything shown counts only the two 可乐 records still valid, 2.0 + 2.0 = 4.00;
        ' the 雪碧 record already revoked is passed over.
        Ui.Answering(Sub() Form.RevokeButton.PerformClick())
        Assert.Equal("操作成功!" & vbLf & "共撤销2种 2件 总价格： ￥4.00 元  " & vbLf & "大写：肆元", Ui.Messages.Last)
        ' 可乐 goes 12 − 2 = 10, and 雪碧 stays at 5.
        Assert.Equal("10", StoreNum(Cola))
        Assert.Equal("5", StoreNum(Sprite))
        ' Every record now has IsValid 0.
        Assert.Equal("0", Stock.Value("select sum(IsValid) from ProductIn"))
    End Sub

    <Fact>
    Public Sub EditsARecordAndItsRemark()
        Dim Form = Open()
        Shown(Form)
        ' Row 2 is 可乐 on list 2, the record with ID 3.
        Stock.Pick(Form.ProductInDataGridView, 2)
        Ui.Answering(Sub() Form.EditButton.PerformClick(), OnForm:=Stock.Line(Of CydeVik.ProductInMsgbox)("1.8", "5"))
        Assert.Equal({"确定编辑？此举将影响库存数量！"}, Ui.Messages)
        ' The edit replaces 1 unit with 5: 12 − 1 + 5 = 16.
        Assert.Equal("16", StoreNum(Cola))
        ' An edited record carries IsValid 2 rather than 1, and its number comes back with one
        ' decimal.
        Assert.Equal("2|1.8|5.0", Stock.Value("select IsValid||'|'||InPrice||'|'||InNum from ProductIn where ID=3"))
        ' 1 + 1 + 5 = 7 items, and 2.0 + 2.5 + 1.8 × 5 = 13.50.
        Assert.Equal("共 3 种  7 件    总价格为 ￥13.50 元  大写：壹拾叁元伍角", Form.ProductCountLabel.Text)
        Ui.Answering(Sub() Form.EditProductAccessDescribeButton.PerformClick(), OnForm:=Stock.Dialog(Of CydeVik.ProductAccessDescribe)(Sub(d)
                                                                                                                                               d.ProductAccessDescribeTextBox.Text = "破损一瓶"
                                                                                                                                               d.OKButton.PerformClick()
                                                                                                                                           End Sub))
        Assert.Equal("破损一瓶", Stock.Value("select MyDescribe from ProductIn where ID=3"))
        ' The grid row shows the remark without running the query again.
        Assert.Equal("破损一瓶", Form.ProductInDataGridView.Rows(2).Cells("备注").Value)
    End Sub

    <Fact>
    Public Sub RevokedRecordsMoveTheStockOnceAndCannotBeEdited()
        Dim Form = Open()
        ' Including revoked records keeps row 0 in the grid after it is revoked, so it can be
        ' revoked again.
        Form.IsValidCheckBox.Checked = True
        Shown(Form)
        Stock.Pick(Form.ProductInDataGridView, 0)
        Ui.Answering(Sub() Form.SelectRevokeButton.PerformClick())
        Ui.Answering(Sub() Form.SelectRevokeButton.PerformClick())
        Ui.Answering(Sub() Form.RevokeButton.PerformClick())
        ' Row 0 is revoked three times, yet 可乐 drops only once for it and once for list 2: 12 − 2
        ' = 10. 雪碧 goes 6 − 1 = 5.
        Assert.Equal("10", StoreNum(Cola))
        Assert.Equal("5", StoreNum(Sprite))
        Ui.Answering(Sub() Form.EditButton.PerformClick())
        Assert.Equal("商品已无效（已悔单），无法辑编！", Ui.Messages.Last)
    End Sub
End Class

''' <summary>
''' Drives the stock-out record window's query, profit count, revoking, editing and remarks, on
''' lists where 可乐 sells at 3.0.
''' </summary>
Public Class StockOutRecordTests
    Inherits StockTests

    ''' <summary>
    ''' Stock-out list 1 holds 可乐 and 雪碧, list 2 可乐, each one at 销售价, saved through 商品出库:
    ''' 可乐 stands at 8, 雪碧 at 4.
    ''' </summary>
    Public Sub New()
        Stock.SaveList(Main, "ProductOutButton", "6901", "6902")
        Stock.SaveList(Main, "ProductOutButton", "6901")
        Ui.Messages.Clear()
    End Sub

    Private Function Open() As CydeVik.ProductOutManage
        Main.ProductOutManageToolStripMenuItem.PerformClick()
        Return CydeVik.My.Forms.ProductOutManage
    End Function

    ''' <summary>Runs the query; returns the rows shown, as 产品名称 by 出库单号.</summary>
    Private Function Shown(ByVal Form As CydeVik.ProductOutManage) As String
        Form.ShowButton.PerformClick()
        Return Stock.Shown(Form.ProductOutDataGridView, "产品名称", "出库单号")
    End Function

    <Fact>
    Public Sub QueriesAndCountsTheProfit()
        Dim Form = Open()
        Assert.Equal("可乐1 雪碧1 可乐2", Shown(Form))
        Form.ByListCheckBox.Checked = True
        Form.ListComboBox.SelectedIndex = 1
        Form.ByProductClassCheckBox.Checked = True
        Form.ClassComboBox.SelectedIndex = 0
        Form.ByCreatorCheckBox.Checked = True
        Form.CreatorComboBox.SelectedIndex = 0
        Form.BySellerCheckBox.Checked = True
        Form.SellerComboBox.SelectedIndex = 0
        Form.ByProductNameCheckBox.Checked = True
        Form.ByProductNameTextBox.Text = "可"
        ' With list 1 and the name filter "可", only 可乐 on list 1 is left.
        Assert.Equal("可乐1", Shown(Form))
        Form.ByListCheckBox.Checked = False
        Form.ByProductNameCheckBox.Checked = False
        Form.ByProductIDCheckBox.Checked = True
        Form.ByProductIDTextBox.Text = Cola
        Form.ByBarcodeCheckBox.Checked = True
        Form.ByBarcodeTextBox.Text = "6901"
        ' Product ID and barcode both point at 可乐, so both of its records show, across lists.
        Assert.Equal("可乐1 可乐2", Shown(Form))
        ' Two records at 3.0 each make 6.00.
        Assert.Equal("共 2 种  2 件    总价格为 ￥6.00 元  大写：陆元", Form.ProductCountLabel.Text)
        Ui.Answering(Sub() Form.CountProfitButton.PerformClick())
        ' The profit of 2.00 is 6.00 of sales less 4.00. The margin uses the same expression, 2 /
        ' 6 * 100, so the expected text is VB's own conversion of that Double and not a rounded
        ' literal.
        Assert.Equal({"当前总利润为：￥2.00元！" & vbLf & "大写：贰元" & vbLf & "毛利率为：" & 2 / 6 * 100 & "%" & vbLf & "(注：利润仅供参考，利润计算方式：过去总出库金额-当前总入库金额)"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub RevokesEditsAndRemarks()
        Dim Form = Open()
        Shown(Form)
        ' Row 1 is 雪碧 on list 1, and revoking the stock-out puts its unit back: 4 + 1 = 5.
        Stock.Pick(Form.ProductOutDataGridView, 1)
        Ui.Answering(Sub() Form.SelectRevokeButton.PerformClick())
        Assert.Equal("5", StoreNum(Sprite))
        Stock.Pick(Form.ProductOutDataGridView, 2)
        Ui.Answering(Sub() Form.EditButton.PerformClick(), OnForm:=Stock.Line(Of CydeVik.ProductOutMsgbox)("2.8", "3"))
        ' The edit returns 1 unit and takes out 3: 8 + 1 − 3 = 6.
        Assert.Equal("6", StoreNum(Cola))
        Assert.Equal("2|2.8|3.0", Stock.Value("select IsValid||'|'||OutPrice||'|'||OutNum from ProductOut where ID=3"))
        Ui.Answering(Sub() Form.EditProductAccessDescribeButton.PerformClick(), OnForm:=Stock.Dialog(Of CydeVik.ProductAccessDescribe)(Sub(d)
                                                                                                                                               d.ProductAccessDescribeTextBox.Text = "赠品"
                                                                                                                                               d.OKButton.PerformClick()
                                                                                                                                           End Sub))
        Assert.Equal("赠品", Stock.Value("select MyDescribe from ProductOut where ID=3"))
        ' Revoking everything shown covers 可乐 on list 1 (3.0 × 1) and the edited record (2.8 × 3 =
        ' 8.40): 4 items, 11.40. 可乐 comes back to 6 + 1 + 3 = 10.
        Ui.Answering(Sub() Form.RevokeButton.PerformClick())
        Assert.Equal("10", StoreNum(Cola))
        Assert.Equal("5", StoreNum(Sprite))
        ' Skip(2) drops the confirm and success messages of the first revoke.
        Assert.Equal({"确定编辑？此举将影响库存数量！", "确定撤销当前出库商品？！该操作将还原当前商品库存数据！", "操作成功!" & vbLf & "共撤销2种 4件 总价格： ￥11.40元" & vbLf & "大写:壹拾壹元肆角"}, Ui.Messages.Skip(2))
    End Sub
End Class

''' <summary>
''' Records spread over three days, checked against both ends of the date range in both record
''' windows.
''' </summary>
Public Class StockDateRangeTests
    Inherits StockTests

    ''' <summary>Three records of 可乐, dated the day before yesterday at 12:00, yesterday at 8:00 and today at 23:59:30.</summary>
    Private Sub Dated(ByVal Table As String)
        ' 86370 seconds is 30 seconds short of a day, so the last record falls in today's final
        ' half minute.
        For Each Day As Date In {Today.AddDays(-2).AddHours(12), Today.AddDays(-1).AddHours(8), Today.AddSeconds(86370)}
            ' No lists are saved in this class, and the assertions below take these inserts as IDs
            ' 1, 2 and 3 in date order.
            Stock.Execute("insert into " & Table & " (ProductID,RecordTime,IsValid) values (?,?,1)", Cola, Day.ToString("yyyy-MM-dd HH:mm:ss"))
        Next
    End Sub

    <Fact>
    Public Sub RecordsShowThroughTheLastDay()
        Dated("ProductIn")
        Dated("ProductOut")
        Main.ProductInManageToolStripMenuItem.PerformClick()
        Dim InForm = CydeVik.My.Forms.ProductInManage
        InForm.ShowButton.PerformClick()
        ' With the date pickers as the window opens, only today's record shows, even though it is
        ' dated 23:59:30.
        Assert.Equal("3", Stock.Shown(InForm.ProductInDataGridView, "产品入库ID"))
        InForm.ByDateTimePicker1.Value = Today.AddDays(-1)
        InForm.ShowButton.PerformClick()
        ' Starting the range at yesterday adds the record from 8:00 yesterday.
        Assert.Equal("2 3", Stock.Shown(InForm.ProductInDataGridView, "产品入库ID"))
        Main.ProductOutManageToolStripMenuItem.PerformClick()
        Dim OutForm = CydeVik.My.Forms.ProductOutManage
        OutForm.ByDateTimePicker1.Value = Today.AddDays(-2)
        OutForm.ByDateTimePicker2.Value = Today.AddDays(-1)
        OutForm.ShowButton.PerformClick()
        ' Ending the range at yesterday still takes in its 8:00 record, so the end date counts its
        ' whole day; today's record is left out.
        Assert.Equal("1 2", Stock.Shown(OutForm.ProductOutDataGridView, "产品出库ID"))
    End Sub
End Class
