''' <summary>
''' Tests the stock-in window on top of the two products and admin session that StockTests provides,
''' with 可乐 bought at 2 and 雪碧 at 2.5. OpenWithTwoLines builds the shared starting list: a
''' double-click on the product grid opens the ProductInMsgbox line dialog, which Stock.Line fills
''' with a price and quantity, and a scanned barcode adds a line at the stored purchase price. The
''' tests then edit and delete lines, or save the list through InSubmitButton with a chain of
''' answers. Finally they check list numbers, ProductIn rows and StoreNum, which grows by each saved
''' quantity.
''' </summary>
Public Class StockInTests
    Inherits StockTests

    ''' <summary>Opens 商品入库 from the main window with 可乐 x4 at 1.5 and 雪碧 x1 at 2.5 listed.</summary>
    Private Function OpenWithTwoLines() As CydeVik.ProductIn
        Main.ProductInButton.PerformClick()
        Dim Form = CydeVik.My.Forms.ProductIn
        Form.ShowAllButton.PerformClick()
        ' Row 0 of the product grid is 可乐, and the dialog sets its price to 1.5 and its quantity
        ' to 4.
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductDataGridView, 0), OnForm:=Stock.Line(Of CydeVik.ProductInMsgbox)("1.5", "4"))
        Form.ByBarcodeTextBox.Text = "6902"
        Ui.Answering(Sub() Stock.Enter(Form.ByBarcodeTextBox))
        Return Form
    End Function

    <Fact>
    Public Sub BuildsTheListLineByLine()
        Dim Form = OpenWithTwoLines()
        ' 4 × 1.5 + 1 × 2.5 = 8.50 for 5 items.
        Assert.Equal("共 2 种  5 件    总价格为 ￥8.50 元  大写：捌元伍角", Form.ProductCountLabel.Text)
        Dim Shown As New List(Of String)
        ' An empty price leaves the dialog's shown price of 2.5, and only the quantity becomes 3.
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductInDataGridView, 1), OnForm:=Stock.Line(Of CydeVik.ProductInMsgbox)("", "3", Shown))
        Assert.Equal({"雪碧 2.5 1"}, Shown)
        Stock.Pick(Form.ProductInDataGridView, 0)
        Form.DeleteProductInButton.PerformClick()
        Assert.Equal("雪碧", Form.ProductInDataGridView.Rows(0).Cells(1).Value)
        ' Deleting 可乐's line leaves 雪碧 at 3 × 2.5 = 7.50.
        Assert.Equal("共 1 种  3 件    总价格为 ￥7.50 元  大写：柒元伍角", Form.ProductCountLabel.Text)
        Assert.Empty(Ui.Messages)
    End Sub

    ''' <summary>With its box checked, a scanned product's description goes to the remark; 雪碧 has none.</summary>
    <Fact>
    Public Sub ScansTheDescriptionIntoTheRemark()
        Stock.Execute("update ProductMain set MyDescribe=null where ID=?", Sprite)
        CydeVik.My.Forms.ProductIn.LoadMyDescribeCheckBox.Checked = True
        Dim Form As CydeVik.ProductIn = Stock.Open(Main, "ProductInButton", "6901", "6902")
        Assert.Equal("6901描述  6902 ", Stock.Shown(Form.ProductInDataGridView, "Barcode", "MyDescribe"))
    End Sub

    <Fact>
    Public Sub ListNumbersFollowTheStoredList()
        Dim Form = OpenWithTwoLines()
        ' These answers save the list but decline both the print and the clearing, so the same two
        ' lines are saved again as the second list; 可乐 gains 4 each time, 10 + 4 + 4 = 18.
        Ui.Answering(Sub() Form.InSubmitButton.PerformClick(), "OK;OK;No;No")
        Ui.Answering(Sub() Form.InSubmitButton.PerformClick(), "OK;OK;No;Yes")
        Assert.Equal("单号：I-" & Now.ToString("yyyy") & "-00000002 入库完成！", Ui.Messages.Last.Split(vbLf)(0))
        Assert.Equal("18", StoreNum(Cola))
        Main.ProductInManageToolStripMenuItem.PerformClick()
        ' The records list shows the newest list first; its first 17 characters are the number
        ' followed by a space and a bracket.
        Assert.Equal("I-" & Now.Year & "-00000002 (", Left(CydeVik.My.Forms.ProductInManage.ListComboBox.Items(0).ToString, 17))
    End Sub

    ''' <summary>Another workstation's list, saved right after this one's header, takes none of its lines.</summary>
    <Fact>
    Public Sub LinesStayWithTheirListWhenAnotherIsSavedMeanwhile()
        ' After each header that this window stores, the trigger adds a list from creator 99, as
        ' another workstation would.
        MasterData.Seed("create trigger OtherDesk after insert on ProductInList when new.CreatorID <> 99 begin insert into ProductInList (CreatorID,SupplierID,RecordTime) values (99,1,datetime('now')); end")
        Dim Form = OpenWithTwoLines()
        Ui.Answering(Sub() Form.InSubmitButton.PerformClick(), "OK;OK;No;No")
        Assert.Equal("单号：I-" & Now.ToString("yyyy") & "-00000001 入库完成！", Ui.Messages.Last.Split(vbLf)(0))
        ' Both lines point at list 1, the header this save made, and not at the one the trigger
        ' added after it.
        Assert.Equal({"1", "1"}, MasterData.Rows("select ProductInListID from ProductIn"))
    End Sub

    <Fact>
    Public Sub WarnsOfAPriceOfNothing()
        Dim Water = Stock.AddProduct("6903", "水", 0, 1, 10)
        Main.ProductInButton.PerformClick()
        Dim Form = CydeVik.My.Forms.ProductIn
        Form.ShowAllButton.PerformClick()
        ' Row 2 is 水, whose purchase price is 0; answering Cancel to the warning keeps it off the
        ' list, by double-click and by scan alike.
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductDataGridView, 2), "Cancel")
        Form.ByBarcodeTextBox.Text = "6903"
        Ui.Answering(Sub() Stock.Enter(Form.ByBarcodeTextBox), "Cancel")
        Assert.Equal(0, Form.ProductInDataGridView.Rows.Count)
        ' Scanned again with the default answers, the warning is accepted and one 水 goes in,
        ' taking its stock from 10 to 11.
        Ui.Answering(Sub() Stock.Enter(Form.ByBarcodeTextBox))
        Ui.Answering(Sub() Form.InSubmitButton.PerformClick(), "OK;OK;No;Yes")
        Assert.Equal({"该商品价格不正常！！！是否继续入库？", "该商品价格不正常！！！是否继续？", "该商品价格不正常！！！是否继续？", "确定入库？！", "入库成功！"}, Ui.Messages.Take(5))
        Assert.Equal("11", StoreNum(Water))
    End Sub
End Class
