' Lets the user look up products and build an outgoing stock list for one order, then save, print
' or export it. Product queries fill ProductDataGridView, and a class tree loaded recursively from
' ProductClass can narrow the query. A double-click checks price and stock, stores the row's
' values in the shared ProductAccess* fields and opens ProductOutMsgbox. AddProductOut and
' EditProductOut later read those fields back into ProductOutDataGridView, and a barcode scan adds
' a row directly. Every change to the out list ends in ProductCount, and OutSubmitButton passes
' the list to ProductOutDatabase.
Partial Public Class ProductOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one SQL string from a base join plus an " And ..." clause for each ticked filter, so
    ''' the filters combine and all must hold. Only valid products (IsValid=1) are returned.
    ''' </summary>
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Dim objRecordSet As DataSet
        Dim obj As ClassData
        Dim Str As String = ""
        Str = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 "
        If ByClassCheckBox.Checked Then
            ' If no class node is selected, the GoTo skips the class clause and the remaining
            ' filters still apply.
            If ClassTreeView.SelectedNode Is Nothing Then
                GoTo Handle
            End If
            ' The node's Tag holds the ClassID string that LoadClassTreeView stored, so only the
            ' selected class matches, not its subclasses.
            Str = Str & " And A.ClassID=" & InNumFormat(Val(ClassTreeView.SelectedNode.Tag))
        End If
Handle:
        If ByNameCheckBox.Checked Then
            Dim NameArray As Array
            Dim i As Integer = 0
            Dim StrName As String = ""
            ' The text is split on single spaces, and every word must appear in at least one of
            ' name, brand, model or description. For example, "red pen" adds two ANDed groups. An
            ' empty box or a double space produces an empty word, whose pattern becomes '%%'.
            NameArray = Split(ByNameTextBox.Text.Trim, " ")
            For i = 0 To UBound(NameArray)
                StrName = StrName & " And (A.MyName like '%" & CommonReplace(NameArray(i)) & "%' or A.Brand like '%" & CommonReplace(NameArray(i)) & "%' or A.Model like '%" & CommonReplace(NameArray(i)) & "%' or A.MyDescribe like '%" & CommonReplace(NameArray(i)) & "%')"
            Next
            Str = Str & StrName
        End If
        If ByIDCheckBox.Checked Then
            Str = Str & " And A.ID=" & InNumFormat(ByIDTextBox.Text) & ""
        End If
        If ByBarcodeCheckBox.Checked Then
            ' This is a prefix match: "690" finds every barcode that starts with 690. Quotes are
            ' doubled so the text stays inside the literal.
            Str = Str & "  And A.Barcode like '" & ByBarcodeTextBox.Text.Trim.Replace("'", "''") & "%'"
        End If
        If ByPriceInCheckBox.Checked Then
            ' Between includes both ends, so the first box must hold the lower bound. Otherwise no
            ' row falls in the range.
            Str = Str & " And A.PriceIn Between " & InNumFormat(ByPriceInTextBox1.Text) & " and " & InNumFormat(ByPriceInTextBox2.Text) & ""
        End If
        If ByStoreNumCheckBox.Checked Then
            Str = Str & " And A.StoreNum Between " & InNumFormat(ByStoreNumTextBox1.Text) & " and " & InNumFormat(ByStoreNumTextBox2.Text) & ""
        End If
        obj = New ClassData
        If obj.OpenDB() Then
            ' The rows are stored under the table name "Product", which the next line reads by
            ' that name.
            objRecordSet = obj.GetDataSet(Str, "Product")
            ProductDataGridView.DataSource = objRecordSet.Tables("Product").DefaultView
            obj.CloseDB()
        End If
    End Sub


    ''' <summary>
    ''' This query has the same columns as ShowButton but no IsValid or filter condition, so every
    ''' product joined to a class is listed.
    ''' </summary>
    Private Sub ShowAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllButton.Click
        Dim objRecordSet As DataSet
        Dim obj As ClassData
        obj = New ClassData
        If obj.OpenDB() Then
            objRecordSet = obj.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID ", "Product")
            ProductDataGridView.DataSource = objRecordSet.Tables("Product").DefaultView
            obj.CloseDB()
        End If
    End Sub

    Private Sub ByClassRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' LoadClassTreeView reads through obj, so the whole recursive load runs between this OpenDB
    ''' and CloseDB. The load starts from the classes whose ParentID is 0.
    ''' </summary>
    Public Sub ShowClassList()
        If obj.OpenDB Then
            LoadClassTreeView("select * from ProductClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' Adds one node per row of StrSql under TTnode, or at the root when TTnode is Nothing. It then
    ''' recurses with that row's ClassID as ParentID, building the tree depth-first. An empty result
    ''' ends that branch.
    ''' </summary>
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        Dim rs As DataTable
        Dim node As New TreeNode()
        rs = obj.GetDataSetNoName(StrSql).Tables(0)
        If rs.Rows.Count = 0 Then
            Exit Sub
        End If
        For i = 0 To rs.Rows.Count - 1
            If TTnode Is Nothing Then
                node = ClassTreeView.Nodes.Add(rs.Rows(i)("ClassName").ToString())
                ' Each node's Tag keeps its ClassID as a string, which ShowButton_Click uses in
                ' its class filter.
                node.Tag = rs.Rows(i)("ClassID").ToString()
                LoadClassTreeView("select * from ProductClass where ParentID=" & Val(rs.Rows(i)("ClassID").ToString()), node)
            Else
                node = TTnode.Nodes.Add(rs.Rows(i)("ClassName").ToString())
                node.Tag = rs.Rows(i)("ClassID").ToString()
                LoadClassTreeView("select * from ProductClass where ParentID=" & InNumFormat(Val(rs.Rows(i)("ClassID").ToString())), node)
                ' Only non-root parents are expanded here, so the top-level classes start
                ' collapsed.
                TTnode.Expand()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the add-to-order flow for the current product row. If no price radio button is
    ''' checked, ProductPrice stays 0 and the price warning below fires.
    ''' </summary>
    Private Sub ProductDataGridView_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProductDataGridView.MouseDoubleClick
        If ProductDataGridView.RowCount <= 0 Then
            Exit Sub
        End If
        Dim i As Integer
        Dim ProductPrice As Double = 0
        If ByPriceOutRadioButton.Checked = True Then
            ProductPrice = ProductDataGridView.CurrentRow.Cells("销售价").Value.ToString
        ElseIf ByPriceOutVipRadioButton.Checked = True Then
            ProductPrice = ProductDataGridView.CurrentRow.Cells("会员价").Value.ToString
        ElseIf ByPriceWholeSaleRadioButton.Checked = True Then
            ProductPrice = ProductDataGridView.CurrentRow.Cells("批发价").Value.ToString
        ElseIf ByPriceWholeSaleRadioButton2.Checked = True Then
            ProductPrice = ProductDataGridView.CurrentRow.Cells("批发价2").Value.ToString
        ElseIf ByPriceWholeSaleRadioButton3.Checked = True Then
            ProductPrice = ProductDataGridView.CurrentRow.Cells("批发价3").Value.ToString
        End If
        If ProductOutDataGridView.Rows.Count > 0 Then
            For i = 0 To ProductOutDataGridView.Rows.Count - 1
                ' The IDs are compared as numbers against column 0 of the out list. If the user
                ' confirms, the loop exits and the duplicate is added as a separate row.
                If CDbl(ProductDataGridView.CurrentRow.Cells("产品ID").Value.ToString) = CDbl(ProductOutDataGridView.Rows(i).Cells(0).Value.ToString) Then
                    If MessageBox.Show("该商品已在出库列表中！继续出库将再增加一行该商品，是否继续出库？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    Exit For
                End If
            Next
        End If
        ' The cell strings are converted to numbers for these comparisons. For example, a price of
        ' 8 against a purchase price of "10" asks for confirmation. Cancel at any prompt leaves
        ' the out list unchanged.
        If ProductPrice <= 0 Or ProductPrice < ProductDataGridView.CurrentRow.Cells("进货价").Value.ToString Then
            If MessageBox.Show("该商品价格不正常(为0或小于入库价)！！！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        If ProductDataGridView.CurrentRow.Cells("库存").Value.ToString <= 0 Then
            If MessageBox.Show("该商品库存不正常！！！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        ' State 0 marks a new row taken from ProductDataGridView, while the out-list double-click
        ' sets 1. The name, price and stock are handed over through these shared fields.
        ProductAccessState = 0
        ProductAccessName = ProductDataGridView.CurrentRow.Cells("产品名称").Value.ToString
        ProductAccessPrice = ProductPrice
        ProductAccessStoreNum = ProductDataGridView.CurrentRow.Cells("库存").Value.ToString
        ProductOutMsgbox.ShowDialog()

    End Sub

    ''' <summary>
    ''' Adds one row for an exact barcode match (=, unlike the prefix search in ShowButton), with
    ''' quantity 1 and the price type chosen by the radio buttons. No duplicate check or
    ''' purchase-price comparison is made here.
    ''' </summary>
    Public Sub BarCodeAddProduct()
        Dim tr As OleDb.OleDbDataReader
        Dim obj As New ClassData
        Dim Str As Object = " select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间" & _
         " from ProductMain A,ProductClass B" & _
         " where A.ClassID=B.ClassID And A.Barcode = '" & InStringFormat(ByBarcodeTextBox.Text.Trim) & "'"
        ' Every path that leaves early closes the reader and then the connection, in the same
        ' order as the normal path.
        If obj.OpenDB() Then
            tr = obj.GetDataReader(Str)
            If tr.Read Then
                Dim tempR As DataGridViewRow
                Dim ProductPrice As Double = 0
                If ByPriceOutRadioButton.Checked = True Then
                    ProductPrice = tr("销售价")
                ElseIf ByPriceOutVipRadioButton.Checked = True Then
                    ProductPrice = tr("会员价")
                ElseIf ByPriceWholeSaleRadioButton.Checked = True Then
                    ProductPrice = tr("批发价")
                ElseIf ByPriceWholeSaleRadioButton2.Checked = True Then
                    ProductPrice = tr("批发价2")
                ElseIf ByPriceWholeSaleRadioButton3.Checked = True Then
                    ProductPrice = tr("批发价3")
                End If
                ' A price of 0, including the case where no radio button is checked, asks for
                ' confirmation. Cancel aborts before any row is added.
                If ProductPrice <= 0 Then
                    If MessageBox.Show("该商品价格不正常！！！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                        tr.Close()
                        obj.CloseDB()
                        Exit Sub
                    End If
                End If
                If CDbl(tr("库存")) <= 0 Then
                    If MessageBox.Show("该商品库存不正常！！！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                        tr.Close()
                        obj.CloseDB()
                        Exit Sub
                    End If
                End If
                ' The cells are created from the out grid so the row has its column layout. Index
                ' 7 is never filled by either add method.
                tempR = New DataGridViewRow
                tempR.CreateCells(ProductOutDataGridView)
                tempR.Cells(0).Value = tr("产品ID")
                tempR.Cells(1).Value = tr("产品名称")
                tempR.Cells(2).Value = tr("类别")
                ' Brand, model and spec are joined by single spaces, so an empty model gives two
                ' spaces, for example "Acme  5kg".
                tempR.Cells(3).Value = tr("品牌") & " " & tr("型号") & " " & tr("规格")
                tempR.Cells(4).Value = ProductPrice
                tempR.Cells(5).Value = 1
                tempR.Cells(6).Value = tr("单位")
                tempR.Cells(8).Value = tr("条形码")
                If LoadMyDescribeCheckBox.Checked = True Then
                    ' The first 30 characters of the description are kept, plus a trailing space.
                    ' The Else branch stores a single space, which passes the non-empty check in
                    ' CellValidating.
                    tempR.Cells(9).Value = Mid(tr("产品描述"), 1, 30) & " "
                Else
                    tempR.Cells(9).Value = " "
                End If
                Me.ProductOutDataGridView.Rows.Add(tempR)
            Else
                MsgBox("该产品不存在！")
                tr.Close()
                obj.CloseDB()
                Exit Sub
            End If
            ' The barcode box is cleared and focused so the next scan can follow at once. A
            ' not-found barcode exits above and keeps the text.
            Me.ByBarcodeTextBox.Text = ""
            Me.ByBarcodeTextBox.Focus()
            tr.Close()
            obj.CloseDB()
        End If
        ProductCount()
    End Sub


    ''' <summary>
    ''' Copies the current row of ProductDataGridView, so that row must still be current. The price
    ''' and quantity come from ProductAccessPrice and ProductAccessNum rather than from the grid.
    ''' </summary>
    Public Sub AddProductOut()
        If ProductDataGridView.RowCount <= 0 Then
            Exit Sub
        End If
        Dim tempR As New DataGridViewRow
        tempR.CreateCells(ProductOutDataGridView)
        tempR.Cells(0).Value = ProductDataGridView.CurrentRow.Cells("产品ID").Value.ToString
        tempR.Cells(1).Value = ProductDataGridView.CurrentRow.Cells("产品名称").Value.ToString
        tempR.Cells(2).Value = ProductDataGridView.CurrentRow.Cells("类别").Value.ToString
        tempR.Cells(3).Value = ProductDataGridView.CurrentRow.Cells("品牌").Value.ToString & " " & ProductDataGridView.CurrentRow.Cells("型号").Value.ToString & " " & ProductDataGridView.CurrentRow.Cells("规格").Value.ToString
        tempR.Cells(4).Value = ProductAccessPrice
        tempR.Cells(5).Value = ProductAccessNum
        tempR.Cells(6).Value = ProductDataGridView.CurrentRow.Cells("单位").Value.ToString
        tempR.Cells(8).Value = ProductDataGridView.CurrentRow.Cells("条形码").Value.ToString
        If LoadMyDescribeCheckBox.Checked = True Then
            tempR.Cells(9).Value = Mid(ProductDataGridView.CurrentRow.Cells("产品描述").Value.ToString, 1, 30) & " "
        Else
            tempR.Cells(9).Value = " "
        End If
        Me.ProductOutDataGridView.Rows.Add(tempR)
        ProductCount()
    End Sub
    ''' <summary>
    ''' Overwrites only the price (column 4) and quantity (column 5) of the current out row with the
    ''' shared values, then recounts.
    ''' </summary>
    Public Sub EditProductOut()
        If ProductOutDataGridView.RowCount <= 0 Then
            Exit Sub
        End If
        ProductOutDataGridView.CurrentRow.Cells(4).Value = ProductAccessPrice
        ProductOutDataGridView.CurrentRow.Cells(5).Value = ProductAccessNum
        ProductCount()
    End Sub

    ''' <summary>
    ''' Loads the current out row into the shared fields with state 1 and remembers its index, then
    ''' opens the same dialog used for adding.
    ''' </summary>
    Private Sub ProductOutDataGridView_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProductOutDataGridView.MouseDoubleClick
        If ProductOutDataGridView.RowCount <= 0 Then
            Exit Sub
        End If
        ProductAccessState = 1
        ProductAccessRowID = ProductOutDataGridView.CurrentRow.Index
        ProductAccessName = ProductOutDataGridView.CurrentRow.Cells(1).Value.ToString
        ProductAccessPrice = ProductOutDataGridView.CurrentRow.Cells(4).Value.ToString
        ProductAccessNum = ProductOutDataGridView.CurrentRow.Cells(5).Value.ToString
        ProductOutMsgbox.ShowDialog()

    End Sub

    ''' <summary>
    ''' Price and quantity must match the pattern: an optional "+", then digits, optionally followed
    ''' by "." and at least one digit. "12" and "+3.5" pass; ".5", "3." and "-1" fail. The text
    ''' columns listed only reject an empty string. Setting e.Cancel keeps the user in the cell.
    ''' </summary>
    Private Sub ProductOutDataGridView_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ProductOutDataGridView.CellValidating
        Dim Regex1 As System.Text.RegularExpressions.Regex
        Dim Regex2 As System.Text.RegularExpressions.Regex
        If ProductOutDataGridView.Columns.Item(e.ColumnIndex).Name = "PriceOut" Then
            Regex1 = New System.Text.RegularExpressions.Regex("^[+]?[\d]+(([\.]{1}[\d]+)|([\d]*))$")
            If Not Regex1.IsMatch(e.FormattedValue.ToString) Then
                MsgBox("数值不正确!")
                e.Cancel = True
            End If
        ElseIf ProductOutDataGridView.Columns.Item(e.ColumnIndex).Name = "OutNum" Then
            Regex2 = New System.Text.RegularExpressions.Regex("^[+]?[\d]+(([\.]{1}[\d]+)|([\d]*))$")
            If Not Regex2.IsMatch(e.FormattedValue.ToString) Then
                MsgBox("数值不正确!")
                e.Cancel = True
            End If
        ElseIf ProductOutDataGridView.Columns.Item(e.ColumnIndex).Name = "Name" Then
            If e.FormattedValue.ToString = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        ElseIf ProductOutDataGridView.Columns.Item(e.ColumnIndex).Name = "Model" Then
            If e.FormattedValue.ToString = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        ElseIf ProductOutDataGridView.Columns.Item(e.ColumnIndex).Name = "Unit" Then
            If e.FormattedValue.ToString = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        ElseIf ProductOutDataGridView.Columns.Item(e.ColumnIndex).Name = "MyDescribe" Then
            If e.FormattedValue.ToString = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        End If
        ' The totals are recounted even when the value was rejected.
        ProductCount()
    End Sub


    Private Sub ProductOutDataGridView_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductOutDataGridView.CellEndEdit
        ProductCount()
    End Sub


    Private Sub DeleteProductInButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteProductInButton.Click
        If (ProductOutDataGridView.RowCount <= 0) Then
            Exit Sub
        End If
        ' Removes only the current row and then refreshes the totals.
        ProductOutDataGridView.Rows.RemoveAt(ProductOutDataGridView.CurrentRow.Index)
        ProductCount()
    End Sub

    ''' <summary>
    ''' Lets through only digits, one decimal point, backspace (code 8) and a leading minus. For
    ''' example, "." is refused in an empty box or once a dot is present, and "-" is accepted only
    ''' while the box is empty.
    ''' </summary>
    Private Sub PriceInTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        ' For a single character, this pattern matches a digit or a dot.
        If System.Text.RegularExpressions.Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If ((e.KeyChar = ".") And ((InStr(sender.Text, ".") > 0) Or (sender.Text = ""))) Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        ElseIf e.KeyChar = "-" And sender.Text = "" Then  ' 负数的情况
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts only digits and backspace, so whole numbers only.
    ''' </summary>
    Private Sub PackageNumTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' The confirmation comes before the empty-list check. A failed save exits, so the list stays
    ''' in place for another try.
    ''' </summary>
    Private Sub OutSubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutSubmitButton.Click
        If MessageBox.Show("确定出库？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        If ProductOutDataGridView.RowCount <= 0 Then
            MsgBox("当前没有出库的商品！")
            Exit Sub
        End If
        If ProductOutDatabase() Then
            MsgBox("出库成功！")
        Else
            MsgBox("出库失败！")
            Exit Sub
        End If
        If MessageBox.Show("是否打印出库单？", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ProductListPrint()
        End If
        ' The message shows the number of the order just saved, and PLID is reset only afterwards.
        ' The reset uses "O-", the four-digit current year and a run of underscores. Answering No
        ' keeps the rows and the current PLID.
        If MessageBox.Show("单号：" & PLID & " 出库完成！" & Chr(10) & "是否清空当前出库表商品并进行下一单？", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ProductOutDataGridView.Rows.Clear()
            ProductOutDataGridView.Refresh()
            PLID = "O-" & Now.ToString("yyyy") & "-________"
        End If

    End Sub

    ''' <summary>
    ''' Printing needs at least one out row and an OK.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        If ProductOutDataGridView.RowCount <= 0 Then
            MsgBox("当前没有出库的商品！")
            Exit Sub
        End If
        If MessageBox.Show("是否打印出库单？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            ProductListPrint()
        End If
    End Sub

    ''' <summary>
    ''' The export also needs at least one out row and runs without a confirmation.
    ''' </summary>
    Private Sub ExcelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelButton.Click
        If ProductOutDataGridView.RowCount <= 0 Then
            MsgBox("当前没有出库的商品！")
            Exit Sub
        End If
        ProductListExcel()
    End Sub

End Class
