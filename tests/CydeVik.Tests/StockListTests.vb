''' <summary>
''' Saving a stock-in or stock-out list of two 可乐 lines and one 雪碧, by button and by key, and its
''' money count.
''' </summary>
Public Class StockListTests
    Inherits StockTests

    ''' <summary>
    ''' Both rows save the same three lines. The Stocks values fit a start of 10 可乐 and 5 雪碧:
    ''' stock-in adds 2 and 1 (12|6), and stock-out takes them away (8|4).
    ''' </summary>
    <Theory>
    <InlineData("ProductInButton", "In", "入", "I-", "SupplierID", "2.0 2.0 2.5", "12|6")>
    <InlineData("ProductOutButton", "Out", "出", "O-", "SellerID", "3.0 3.0 3.5", "8|4")>
    Public Sub SavesTheListAndMovesTheStock(ByVal Opener As String, ByVal Table As String, ByVal Way As String, ByVal Number As String, ByVal Party As String, ByVal Prices As String, ByVal Stocks As String)
        Dim Form = Stock.Open(Main, Opener, "6901", "6901", "6902")
        ' The four answers go, in order, to the four boxes expected next: confirm, success, No to
        ' printing, then Yes to clearing the list for the next one.
        Ui.Answering(Sub() MasterData.Find(Form, Table & "SubmitButton").PerformClick(), "OK;OK;No;Yes")
        ' The list number is the prefix, the current year and an eight-digit sequence, where
        ' 00000001 is the first list saved in the test.
        Assert.Equal({"确定" & Way & "库？！", Way & "库成功！", "是否打印" & Way & "库单？", "单号：" & Number & Now.ToString("yyyy") & "-00000001 " & Way & "库完成！" & vbLf & "是否清空当前" & Way & "库表商品并进行下一单？"}, Ui.Messages)
        ' The grid is empty only because of the Yes given to the last question.
        Assert.Equal(0, MasterData.Find(Form, "Product" & Table & "DataGridView").Rows.Count)
        ' Party is the supplier column for stock-in and the seller column for stock-out. The three
        ' 1s are the first list, its creator and its party.
        Assert.Equal("1|1|1", Stock.Value("select ID||'|'||CreatorID||'|'||" & Party & " from Product" & Table & "List"))
        ' Each saved line has number 1 and is valid, so the query gives one price per line: two
        ' for 可乐 and one for 雪碧.
        Assert.Equal(Prices, Stock.Value("select group_concat(" & Table & "Price,' ') from Product" & Table & " where Product" & Table & "ListID=1 and " & Table & "Num=1 and IsValid=1"))
        Assert.Equal(Stocks, StoreNum(Cola) & "|" & StoreNum(Sprite))
    End Sub

    ''' <summary>The money count, by F6 on 商品入库 (6.50 due) and by its button on 商品出库 (9.50 due).</summary>
    <Theory>
    <InlineData("ProductInButton", "10", "6.50|陆元伍角|壹拾元|3.50|叁元伍角")>
    <InlineData("ProductOutButton", "5", "9.50|玖元伍角|伍元|-4.50|负肆元伍角")>
    Public Sub CountsTheChange(ByVal Opener As String, ByVal Paid As String, ByVal Expected As String)
        Dim Form = Stock.Open(Main, Opener, "6901", "6901", "6902")
        Dim Shown As New List(Of String)
        Ui.Answering(Sub() If Opener = "ProductInButton" Then Stock.Press(Form, Keys.F6) Else MasterData.Find(Form, "MoneyCountButton").PerformClick(),
                     OnForm:=Stock.Dialog(Of CydeVik.MoneyCountForm)(Sub(d)
                                                                        d.InPutMoneyTextBox.Text = Paid
                                                                        ' Five texts in order: the amount due, due in
                                                                        ' capital figures, paid in capital figures, the
                                                                        ' change, and the change in capital figures.
                                                                        Shown.AddRange({d.MoneyCountTextBox.Text, d.MoneyCountLabel.Text, d.InPutMoneyLabel.Text, d.MoneyResultTextBox.Text, d.MoneyResultLabel.Text})
                                                                        d.CloseButton.PerformClick()
                                                                    End Sub))
        ' Due is the sum of the three line prices. On stock-in, 2.0+2.0+2.5 = 6.50 and paying 10
        ' leaves 3.50. On stock-out, 3.0+3.0+3.5 = 9.50 and paying 5 leaves -4.50, written with 负.
        Assert.Equal(Expected, String.Join("|", Shown))
    End Sub

    <Theory>
    <InlineData("ProductInButton", "In", "入", Keys.F7, "12")>
    <InlineData("ProductOutButton", "Out", "出", Keys.F8, "8")>
    Public Sub KeysAndTheClosingGuard(ByVal Opener As String, ByVal Table As String, ByVal Way As String, ByVal SaveKey As Keys, ByVal ColaStock As String)
        Dim Form = Stock.Open(Main, Opener, "6901", "6901", "6902")
        Dim Box = MasterData.Find(Form, "ByBarcodeTextBox")
        Dim Check = MasterData.Find(Form, "ByBarcodeCheckBox")
        Box.Text = "69"
        Check.Checked = False
        ' F5 resets the barcode search: it empties the box and checks its check box again.
        Stock.Press(Form, Keys.F5)
        Assert.Equal("", Box.Text)
        Assert.True(Check.Checked)
        ' Closing while lines are listed asks first, and Cancel keeps the window open.
        Ui.Answering(Sub() Form.Close(), "Cancel")
        Assert.True(Form.Visible)
        ' Saving by key asks no confirm question, unlike the button: only the closing question and
        ' the save-and-print success end up among the messages.
        Ui.Answering(Sub() Stock.Press(Form, SaveKey), OnForm:=AddressOf Stock.NoPrint)
        Assert.Equal(0, MasterData.Find(Form, "Product" & Table & "DataGridView").Rows.Count)
        ' After saving, the private PLID field holds the next list's number, with underscores in
        ' place of the sequence because that list is not saved yet.
        Assert.EndsWith("-________", Form.GetType.GetField("PLID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form))
        Assert.Equal(ColaStock, StoreNum(Cola))
        ' The save emptied the grid, so closing now asks nothing.
        Ui.Answering(Sub() Form.Close())
        Assert.False(Form.Visible)
        Assert.Equal({Way & "库表中还有商品，请问是否确定关闭？", Way & "库并发送打印成功！"}, Ui.Messages)
    End Sub
End Class
