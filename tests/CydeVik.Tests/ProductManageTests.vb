''' <summary>
''' Jobs 20-22 in ProductManage: the tree and list, the searches, add, change and delete, the
''' total stock value; then the rule that a barcode is held by one product only.
''' </summary>
Public Class ProductManageTests
    ''' <summary>
    ''' Class 饮料 sits at the top level with 茶 under it. 可乐 is in 饮料 with 10 of a normal 20 in stock,
    ''' 冰红茶 is in 茶 with 40 of 20, and 旧茶 is in 茶, not valid, with 5 of 0.
    ''' </summary>
    Public Sub New()
        Ui.Fresh()
        MasterData.Seed("insert into ProductClass(ClassName,ParentID) values('饮料',0)",
                        "insert into ProductClass(ClassName,ParentID) values('茶',1)",
                        Product("6901", "可乐", "百事", 1, 2.55, 10, 20, 1),
                        Product("6902", "冰红茶", "康师傅", 2, 3, 40, 20, 1),
                        Product("7001", "旧茶", "散装", 2, 1, 5, 0, 0))
    End Sub

    Private Shared Function Product(ByVal Barcode As String, ByVal Name As String, ByVal Brand As String, ByVal ClassID As Integer, ByVal PriceIn As Double, ByVal StoreNum As Double, ByVal NormalStoreNum As Double, ByVal IsValid As Integer) As String
        ' Writes the values straight into the insert text, with unit 瓶 and the current time.
        Return String.Format("insert into ProductMain(Barcode,MyName,Brand,ClassID,PriceIn,StoreNum,NormalStoreNum,IsValid,Unit,RecordTime) values('{0}','{1}','{2}',{3},{4},{5},{6},{7},'瓶',Now())", Barcode, Name, Brand, ClassID, PriceIn, StoreNum, NormalStoreNum, IsValid)
    End Function

    ''' <summary>The product names the grid lists.</summary>
    Private Shared Function Listed(ByVal w As CydeVik.ProductManage) As String
        Return String.Join(",", w.ProductDataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("产品名称").Value))
    End Function

    Private Shared Sub Search(ByVal w As CydeVik.ProductManage, ByVal ParamArray Boxes() As CheckBox)
        ' Checks exactly the boxes given and clears the other six before clicking Show, so no
        ' filter carries over from an earlier search.
        For Each b In {w.ByClassCheckBox, w.ByNameCheckBox, w.ByIDCheckBox, w.ByBarcodeCheckBox, w.ByPriceInCheckBox, w.ByStoreNumCheckBox, w.ByLessNormalStoreCheckBox}
            b.Checked = Boxes.Contains(b)
        Next
        w.ShowButton.PerformClick()
    End Sub

    <Fact>
    Public Sub ProductsAreListedAndSearched()
        Dim Seen As New List(Of String)
        ' The expected results come in order. First the tree, then the 茶 node, which lists 冰红茶 but
        ' not 旧茶, then name 冰 康 within that class. Next, barcode 69 with price 2 to 3 and below
        ' normal stock leaves 可乐 (10 < 20, 2.55 in range), and so does ID 1 with stock 0 to 15.
        ' Then, with no Show click, typing 70 in the barcode box gives 旧茶, 茶 in the name box gives
        ' 冰红茶, and 2 in the ID box gives 冰红茶. Last comes Show all.
        MasterData.Open(Of CydeVik.ProductManage)("ProductManageButton",
            Sub(w)
                Seen.Add(MasterData.TreeText(w.ClassTreeView))
                w.ClassTreeView.SelectedNode = w.ClassTreeView.Nodes(0).Nodes(0)
                Seen.Add(Listed(w))
                w.ByNameTextBox.Text = "冰 康"
                w.ByPriceInTextBox1.Text = "2"
                w.ByPriceInTextBox2.Text = "3"
                w.ByStoreNumTextBox1.Text = "0"
                w.ByStoreNumTextBox2.Text = "15"
                w.ByIDTextBox.Text = "1"
                w.ByBarcodeTextBox.Text = "69"
                Search(w, w.ByClassCheckBox, w.ByNameCheckBox)
                Seen.Add(Listed(w))
                Search(w, w.ByBarcodeCheckBox, w.ByPriceInCheckBox, w.ByLessNormalStoreCheckBox)
                Seen.Add(Listed(w))
                Search(w, w.ByIDCheckBox, w.ByStoreNumCheckBox)
                Seen.Add(Listed(w))
                w.ByBarcodeTextBox.Text = "70"
                Seen.Add(Listed(w))
                w.ByNameTextBox.Text = "茶"
                Seen.Add(Listed(w))
                w.ByIDTextBox.Text = "2"
                Seen.Add(Listed(w))
                w.ShowAllButton.PerformClick()
                Seen.Add(Listed(w))
            End Sub)
        Assert.Equal({"饮料|  茶", "冰红茶", "冰红茶", "可乐", "可乐", "旧茶", "冰红茶", "冰红茶", "可乐,冰红茶,旧茶"}, Seen)
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub ProductsAreAddedChangedAndDeleted()
        MasterData.Open(Of CydeVik.ProductManage)("ProductManageButton",
            Sub(w)
                w.AddButton.PerformClick()
                ' The class box lists 茶 indented under its parent, so its exact text with the tree
                ' mark is needed.
                w.ClassComboBox.SelectedIndex = w.ClassComboBox.FindStringExact("  ┗茶")
                w.BarcodeTextBox.Text = "6903"
                w.NameTextBox.Text = "乌龙茶"
                w.PriceInTextBox.Text = "4.5"
                w.StoreNumTextBox.Text = "6"
                w.SubmitButton.PerformClick()
                w.ShowAllButton.PerformClick()
                ' Row 3 after Show all is the new fourth product; the class box then reads 2, the
                ' ID of 茶.
                MasterData.ClickRow(w.ProductDataGridView, 3)
                Assert.Equal("乌龙茶/6903/2/4.5", w.NameTextBox.Text & "/" & w.BarcodeTextBox.Text & "/" & w.ClassComboBox.Text & "/" & w.PriceInTextBox.Text)
                w.ChangeButton.PerformClick()
                w.PriceOutTextBox.Text = "8"
                w.IsValidCheckBox.Checked = False
                w.SubmitButton.PerformClick()
                ' Row 0 is 可乐; selecting the 茶 node afterwards does not change what is deleted, as
                ' the database check shows 可乐 gone.
                MasterData.ClickRow(w.ProductDataGridView, 0)
                w.ClassTreeView.SelectedNode = w.ClassTreeView.Nodes(0).Nodes(0)
                w.DeleteButton.PerformClick()
            End Sub)
        Assert.Equal({"确定提交该数据？！", "操作成功!", "确定提交该数据？！", "操作成功!", "确定删除该数据？注意！", "删除成功!"}, Ui.Messages)
        ' The changed product keeps its class, price and stock, gets selling price 8 and IsValid
        ' 0, and has unit 个 although no unit was typed.
        Assert.Equal({"冰红茶", "旧茶", "乌龙茶/6903/2/4.5/6/8/0/个"}, MasterData.Rows("select MyName from ProductMain where ID<4 order by ID").Concat(
                     MasterData.Rows("select MyName,Barcode,ClassID,PriceIn,StoreNum,PriceOut,IsValid,Unit from ProductMain where ID=4")))
    End Sub

    <Fact>
    Public Sub ABarcodeBelongsToOneProduct()
        MasterData.Open(Of CydeVik.ProductManage)("ProductManageButton",
            Sub(w)
                w.AddButton.PerformClick()
                w.NameTextBox.Text = "新可乐"
                w.BarcodeTextBox.Text = "6901"
                w.SubmitButton.PerformClick()
                w.ShowAllButton.PerformClick()
                ' Changing 冰红茶 (row 1) to 7001, which 旧茶 holds, is refused; changing it to its own
                ' 6902 is accepted.
                MasterData.Change(w, w.ProductDataGridView, 1, "BarcodeTextBox", "7001")
                MasterData.Change(w, w.ProductDataGridView, 1, "BarcodeTextBox", "6902")
            End Sub)
        Dim Taken As String = "条码已经存在！请重新输入！"
        ' Adding with no class first warns, and after going on hits the barcode check, so no row
        ' is added.
        Assert.Equal({"确定提交该数据？！", "未选择分类！可能会导至该数据无效！是否继续？", Taken, "确定提交该数据？！", Taken, "确定提交该数据？！", "操作成功!"}, Ui.Messages)
        Assert.Equal({"6901", "6902", "7001"}, MasterData.Rows("select Barcode from ProductMain order by ID"))
    End Sub

    <Fact>
    Public Sub TotalStockValueIsCounted()
        MasterData.Open(Of CydeVik.ProductManage)("ProductManageButton",
            Sub(w)
                ' Typing ID 9 matches no product, so the first count finds nothing to total.
                w.ByIDTextBox.Text = "9"
                w.CountTotalPriceButton.PerformClick()
                w.ShowAllButton.PerformClick()
                w.CountTotalPriceButton.PerformClick()
            End Sub)
        ' After Show all, the count is 55 = 10 + 40 + 5 items worth 2.55 × 10 + 3 × 40 + 1 × 5 =
        ' 150.50.
        Assert.Equal({"当前没有要统计的商品!", "共 3 种  55 件    总价格为 ￥150.50 元  大写：壹佰伍拾元伍角"}, Ui.Messages)
    End Sub
End Class
