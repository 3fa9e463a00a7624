''' <summary>
''' Drives the stock-out window through three cases: building a list at the price tier chosen with
''' the radio buttons, the warnings for a price below cost and for short stock, and saving by F8
''' while another writer adds list headers. Line wraps the shared line helper for the stock-out line
''' dialog. OpenWithTwoLines builds the two-line list the first test starts from. Main, Cola, Sprite
''' and StoreNum come from the inherited StockTests.
''' </summary>
Public Class StockOutTests
    Inherits StockTests

    Private Function Line(ByVal Price As String, ByVal Num As String, Optional ByVal Shown As List(Of String) = Nothing) As Func(Of Form, Boolean)
        Return Stock.Line(Of CydeVik.ProductOutMsgbox)(Price, Num, Shown)
    End Function

    ''' <summary>Opens 商品出库 from the main window with 可乐 x4 at 会员价 2.5 and 雪碧 x1 at 批发价 2.5 listed.</summary>
    Private Function OpenWithTwoLines(Optional ByVal Shown As List(Of String) = Nothing) As CydeVik.ProductOut
        Main.ProductOutButton.PerformClick()
        Dim Form = CydeVik.My.Forms.ProductOut
        Form.ShowAllButton.PerformClick()
        ' The price tier checked when a line is added sets that line's price, so 可乐 goes in at 会员价
        ' and 雪碧 at 批发价.
        Form.ByPriceOutVipRadioButton.Checked = True
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductDataGridView, 0), OnForm:=Line("", "4", Shown))
        Form.ByPriceWholeSaleRadioButton.Checked = True
        Form.ByBarcodeTextBox.Text = "6902"
        Ui.Answering(Sub() Stock.Enter(Form.ByBarcodeTextBox))
        Return Form
    End Function

    <Fact>
    Public Sub BuildsTheListAtTheChosenPrice()
        Dim Shown As New List(Of String)
        Dim Form = OpenWithTwoLines(Shown)
        ' 4 × 2.5 + 1 × 2.5 = 12.50, over 2 lines and 5 items.
        Assert.Equal("共 2 种  5 件    总价格为 ￥12.50 元  大写：壹拾贰元伍角", Form.ProductCountLabel.Text)
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductOutDataGridView, 1), OnForm:=Line("2.8", "2", Shown))
        ' The expected entries are the name, price and count each line dialog showed as it opened;
        ' the count there is 1, not the 4 or 2 typed in afterwards.
        Assert.Equal({"可乐 2.5 1", "雪碧 2.5 1"}, Shown)
        Stock.Pick(Form.ProductOutDataGridView, 0)
        Form.DeleteProductInButton.PerformClick()
        ' Deleting 可乐 leaves 雪碧 at its edited 2.8 × 2 = 5.60.
        Assert.Equal("共 1 种  2 件    总价格为 ￥5.60 元  大写：伍元陆角", Form.ProductCountLabel.Text)
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub WarnsOfPriceBelowCostAndShortStock()
        Main.ProductOutButton.PerformClick()
        Dim Form = CydeVik.My.Forms.ProductOut
        Form.ShowAllButton.PerformClick()
        Form.ByPriceWholeSaleRadioButton2.Checked = True
        ' Cancel on the price warning keeps 可乐 off the list.
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductDataGridView, 0), "Cancel")
        Form.ByPriceOutRadioButton.Checked = True
        ' Asking for 6 of 雪碧 brings up the short-stock warning, and Cancel keeps it off the list
        ' too.
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductDataGridView, 1), "Cancel", Line("", "6"))
        Assert.Equal({"该商品价格不正常(为0或小于入库价)！！！是否继续？", "出库数量大于库存,是否继续？"}, Ui.Messages)
        Assert.Equal(0, Form.ProductOutDataGridView.Rows.Count)
        Stock.Execute("update ProductMain set StoreNum=0 where ID=?", Sprite)
        ' Showing all again reloads the grid, so it reflects the zero stock just written.
        Form.ShowAllButton.PerformClick()
        Ui.Answering(Sub() Stock.DoubleClick(Form.ProductDataGridView, 1), "OK", Line("", "6"))
        Assert.Equal("雪碧", Form.ProductOutDataGridView.Rows(0).Cells(1).Value)
        Form.ByBarcodeTextBox.Text = "6902"
        Ui.Answering(Sub() Stock.Enter(Form.ByBarcodeTextBox), "Cancel")
        Ui.Answering(Sub() Form.OutSubmitButton.PerformClick(), "OK;OK;No;Yes")
        ' Skip(2) drops the two warnings already checked. What follows is the zero-stock and
        ' short-stock warnings for the line that was added, the zero-stock warning for the barcode
        ' entry Cancel refused, then confirm and success.
        Assert.Equal({"该商品库存不正常！！！是否继续？", "出库数量大于库存,是否继续？", "该商品库存不正常！！！是否继续？", "确定出库？！", "出库成功！"}, Ui.Messages.Skip(2).Take(5))
        ' Stock is allowed below zero: 0 − 6 = -6.
        Assert.Equal("-6", StoreNum(Sprite))
    End Sub

    ''' <summary>
    ''' F8 saves the lines under their own list, though another workstation saves one right after its
    ''' header, and the next list, not saved yet, is exported with no number.
    ''' </summary>
    <Fact>
    Public Sub F8SavesToItsOwnListAndStartsTheNextWithoutANumber()
        ' Right after each header written by anyone else, the trigger adds a second header for
        ' creator 99, so the window's own header is no longer the newest row.
        MasterData.Seed("create trigger OtherDesk after insert on ProductOutList when new.CreatorID <> 99 begin insert into ProductOutList (CreatorID,SellerID,RecordTime) values (99,1,datetime('now')); end")
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "CydeVik.StockOutTests")
        ' The folder is emptied so the export is the only file found in it.
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        Environment.SetEnvironmentVariable("EXCEL_DIR", Folder)
        Dim Form = Stock.Open(Main, "ProductOutButton", "6901")
        Ui.Answering(Sub() Stock.Press(Form, Keys.F8), OnForm:=AddressOf Stock.NoPrint)
        ' The saved line points at list 1, the window's own header, not at the header the trigger
        ' added after it.
        Assert.Equal({"1"}, MasterData.Rows("select ProductOutListID from ProductOut"))
        Stock.Open(Main, "ProductOutButton", "6902")
        MasterData.Find(Form, "ExcelButton").PerformClick()
        ' The exported list is not saved yet, so its number has underscores where the sequence
        ' goes.
        Assert.Contains("单号：O-" & Now.Year & "-________", IO.File.ReadAllText(IO.Directory.GetFiles(Folder).Single))
    End Sub
End Class
