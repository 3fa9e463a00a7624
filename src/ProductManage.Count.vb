' Handlers on the product form for stock checks and totals. The stock alarm button fills the grid
' with valid products whose stock is below their normal stock, joined to their class name. The
' total button sums the grid's rows through ProductCount, which stores its summary in
' ProductCountInfo for the message box to show. The category combo copies the selected item's
' value into the barcode box, and the ID search box accepts only digits and backspace.
Imports System.Data.OleDb

Partial Public Class ProductManage
    Inherits System.Windows.Forms.Form

    '库存报警数据集
    Private Sub StoreCountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StoreCountButton.Click
        Dim TheClassData As New ClassData
        Dim TheDataSet As DataSet
        IDTextBox.Text = ""
        ' If OpenDB returns False, the grid keeps whatever it showed before.
        If TheClassData.OpenDB Then
            TheDataSet = TheClassData.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.NormalStoreNum as 正常库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间,A.IsValid as 是否有效 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 And A.StoreNum<A.NormalStoreNum", "Product")
            ' The grid shows the query's Chinese column aliases, which ProductCount later looks up
            ' by name.
            ProductDataGridView.DataSource = TheDataSet.Tables("Product").DefaultView
            TheClassData.CloseDB()
        End If
    End Sub

    '当类别选择有变化的时候
    Private Sub ClassComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassComboBox.SelectedIndexChanged
        ' An index of -1 means nothing is selected, so the barcode box is cleared.
        If ClassComboBox.SelectedIndex = -1 Then
            BarcodeTextBox.Text = ""
        Else
            ' TryCast yields Nothing for entries that are not item, which leaves the barcode box
            ' unchanged.
            Dim thisitem As item = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
            If thisitem IsNot Nothing Then
                BarcodeTextBox.Text = thisitem.value
            End If
        End If
    End Sub

    'ID搜索框仅仅允许输入数字
    Private Sub ByIDTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByIDTextBox.KeyPress
        ' Any other key is marked handled, so the character never reaches the box.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub ByLessNormalStoreCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ByLessNormalStoreCheckBox.CheckedChanged

    End Sub

    Sub ProductCount()
        Dim CountNum As Double = 0
        Dim CountPrice As Double = 0
        Dim FormRowNum, RowNum As Integer
        RowNum = ProductDataGridView.Rows.Count
        For FormRowNum = 0 To RowNum - 1
            ' For example, a purchase price of 2.5 and a stock of 4 add 10 to CountPrice and 4 to
            ' CountNum.
            CountPrice = CountPrice + CDbl(Me.ProductDataGridView.Rows(FormRowNum).Cells("进货价").Value.ToString()) * CDbl(Me.ProductDataGridView.Rows(FormRowNum).Cells("库存").Value.ToString())
            CountNum = CountNum + CDbl(Me.ProductDataGridView.Rows(FormRowNum).Cells("库存").Value.ToString())
        Next
        ' The total is formatted with a yuan sign and thousands separators, so 1234.5 becomes
        ' ￥1,234.50.
        ProductCountInfo = "共 " & RowNum & " 种  " & CountNum & " 件    总价格为 " & CountPrice.ToString("￥#,##0.00") & " 元  大写：" & CapitalRMB(CDec(CountPrice))
    End Sub

    Private Sub CountTotalPriceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountTotalPriceButton.Click
        ' Guards against an empty grid so that no zero summary is shown.
        If Me.ProductDataGridView.Rows.Count <= 0 Then
            MsgBox("当前没有要统计的商品!")
            Exit Sub
        End If
        ProductCount()
        MsgBox(ProductCountInfo)
    End Sub

End Class
