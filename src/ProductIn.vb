' Runs the goods-receiving form. The user finds products in ProductDataGridView through the class
' tree or the barcode, ID, name and range filters. Products go into ProductInDataGridView either
' by barcode entry (quantity 1) or through the ProductInMsgBox dialog, which shares the
' module-level ProductAccess variables with this form: ProductAccessState is 0 for an add and 1
' for an edit, and the Public AddProductIn and EditProductIn read ProductAccessPrice and
' ProductAccessNum. ProductCount recomputes subtotals, TotalPrice and the summary label after
' every change. Saving writes a header, detail lines and stock increases, and turns PLID from a
' placeholder into the receipt number used by the printed slip and the Excel export.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.ControlChars
Public Class ProductIn

    ''' <summary>
    ''' Grand total of price times quantity over the in-list rows. ProductCount rebuilds it from
    ''' zero on every call, and the F6 key and MoneyCountButton copy it into MoneyCount right after
    ''' refreshing it.
    ''' </summary>
    Dim TotalPrice As Double = 0
    ''' <summary>
    ''' Receipt number shown on printouts. It starts as the year plus eight underscores and becomes
    ''' a real number only inside ProductInDatabase, once the header row's identity is read. It is
    ''' set back to the placeholder when a finished list is cleared, so printing before saving shows
    ''' the underscores.
    ''' </summary>
    Dim PLID As String = "I-" & Now.ToString("yyyy") & "-________"
    ''' <summary>
    ''' Starts as the logged-in UserName. Saving, Excel export and printing replace it with the text
    ''' of the selected CreatorComboBox entry whenever one is selected, so the printed operator name
    ''' follows the combo box.
    ''' </summary>
    Dim CreatorName As String = UserName
    ''' <summary>
    ''' Connection holder used only for building the class tree. ShowClassList opens it once, and
    ''' all the recursive LoadClassTreeView calls query through it before it is closed.
    ''' </summary>
    Dim obj As ClassData = New ClassData
    Private storedPageSettings As Printing.PageSettings

    ''' <summary>
    ''' Lists the valid products of the clicked class only; products of child classes are left out
    ''' because ClassID is compared with the node's Tag exactly. LoadClassTreeView stored the Tag as
    ''' ClassID text, and Val turns it back into a number.
    ''' </summary>
    Private Sub ClassTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim MyData As DataSet
        Dim TClass As New ClassData
        If TClass.OpenDB Then
            MyData = TClass.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.IsValid=1  And A.ClassID=" & Val(ClassTreeView.SelectedNode.Tag), "Product")
            ProductDataGridView.DataSource = MyData.Tables("Product").DefaultView
        End If

    End Sub

    ''' <summary>
    ''' Builds one query from every ticked filter, each appended as another And clause, so ticking
    ''' several boxes narrows the result. When no tree node is selected, the class filter is skipped
    ''' through the ByNameFilter jump instead of reading a missing node.
    ''' </summary>
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Dim StrSql As String
        Dim MyData As DataSet
        Dim TClass As ClassData
        StrSql = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 "
        If ByClassCheckBox.Checked = True Then
            If ClassTreeView.SelectedNode Is Nothing Then GoTo ByNameFilter
            StrSql = StrSql & " And A.ClassID=" & InNumFormat(Val(ClassTreeView.SelectedNode.Tag))
        End If
ByNameFilter:
        If ByNameCheckBox.Checked = True Then
            Dim KWords() As String
            Dim TSql As String = ""
            Dim i As Integer = 0
            ' Each space-separated word adds its own And group whose four Or branches search name,
            ' brand, model and description, so every word must appear in at least one of those
            ' columns. For "red pen" two groups are added: a row named "red pen" matches, and a
            ' row containing only "red" does not. An empty box yields a single empty word, which
            ' gives like '%%'.
            KWords = Split(ByNameTextBox.Text.Trim, " ")
            For i = 0 To UBound(KWords, 1)
                TSql = TSql & " And (A.MyName like '%" & CommonReplace(KWords(i)) & "%' or A.Brand like '%" & CommonReplace(KWords(i)) & "%' or A.Model like '%" & CommonReplace(KWords(i)) & "%' or A.MyDescribe like '%" & CommonReplace(KWords(i)) & "%')"
            Next
            StrSql = StrSql & TSql
        End If
        ' The ID and range filters go through InNumFormat. The barcode filter instead doubles
        ' single quotes and matches as a prefix, so 69 finds every barcode that starts with 69.
        If ByIDCheckBox.Checked = True Then StrSql = StrSql & " And A.ID=" & InNumFormat(ByIDTextBox.Text) & ""
        If ByBarcodeCheckBox.Checked = True Then StrSql = StrSql & "  And A.Barcode like '" & ByBarcodeTextBox.Text.Trim.Replace("'", "''") & "%'"
        ' Between includes both ends, so the bounds 5 and 10 keep rows priced exactly 5 or 10. If
        ' the first box holds the larger number, no row can match.
        If ByPriceInCheckBox.Checked = True Then StrSql = StrSql & " And A.PriceIn Between " & InNumFormat(ByPriceInTextBox1.Text) & " and " & InNumFormat(ByPriceInTextBox2.Text) & ""
        If ByStoreNumCheckBox.Checked = True Then StrSql = StrSql & " And A.StoreNum Between " & InNumFormat(ByStoreNumTextBox1.Text) & " and " & InNumFormat(ByStoreNumTextBox2.Text) & ""
        TClass = New ClassData
        If TClass.OpenDB Then
            MyData = TClass.GetDataSet(StrSql, "Product")
            ProductDataGridView.DataSource = MyData.Tables("Product").DefaultView
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other product queries, this one has no IsValid condition, so products of every
    ''' IsValid value are listed.
    ''' </summary>
    Private Sub ShowAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllButton.Click
        Dim MyData As DataSet
        Dim TClass As New ClassData
        If TClass.OpenDB Then
            MyData = TClass.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID ", "Product")
            ProductDataGridView.DataSource = MyData.Tables("Product").DefaultView
        End If
    End Sub

    Private Sub ByClassRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the shared obj connection once for the whole tree. The recursion below issues one
    ''' query per class and one more per leaf, all on that connection, and the connection is closed
    ''' only after the last node is built.
    ''' </summary>
    Public Sub ShowClassList()
        If obj.OpenDB Then
            '【调用OpenDB方法打开数据库】
            LoadClassTreeView("select * from ProductClass where ParentID=0", Nothing)
            '【执行LoadClassTreeView函数递归创建树】
            obj.CloseDB()
            '【关闭数据库】
        End If
    End Sub

    '创建递归树的函数
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        ' Works depth first. Each call reads the classes whose ParentID equals the given ID, adds
        ' them under TTnode (or at the root when TTnode is Nothing), and recurses with each new
        ' node as the parent. A call that finds no rows ends that branch. ParentID links must form
        ' a tree, since a cycle would keep recursing.
        Dim TDataTable As DataTable
        Dim Tnode As New TreeNode
        TDataTable = obj.GetDataSetNoName(StrSql).Tables(0)
        '【获取当前类别层所有类别分类名和类别ID】
        If TDataTable.Rows.Count = 0 Then Exit Sub
        For i As Integer = 0 To TDataTable.Rows.Count - 1
            If TTnode Is Nothing Then
                Tnode = ClassTreeView.Nodes.Add(TDataTable.Rows(i).Item("ClassName").ToString)
                ' The Tag keeps ClassID as text, and ClassTreeView_AfterSelect and
                ' ShowButton_Click convert it back with Val, so it must stay numeric.
                Tnode.Tag = TDataTable.Rows(i).Item("ClassID").ToString
                '【大循环，创建下两层的树节点 设置节点Tag】
                LoadClassTreeView("select * from ProductClass where ParentID=" & Val(TDataTable.Rows(i).Item("ClassID").ToString), Tnode)                     '【调用函数来创建子节点】
            Else
                Tnode = TTnode.Nodes.Add(TDataTable.Rows(i).Item("ClassName").ToString)
                Tnode.Tag = TDataTable.Rows(i).Item("ClassID").ToString
                '【大循环，创建下两层的树节点 设置节点Tag】
                LoadClassTreeView("select * from ProductClass where ParentID=" & Val(TDataTable.Rows(i).Item("ClassID").ToString), Tnode)                     '【调用函数来创建子节点】
                ' Each parent is expanded when a child is added under it, so every class that has
                ' children shows opened after loading.
                TTnode.Expand()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets up the form in a fixed order: the class tree, then the in-list columns, then the
    ''' supplier and creator lists. The barcode box gets focus and its filter box is ticked, so
    ''' codes can be entered at once.
    ''' </summary>
    Private Sub ProductIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sender is the form itself here and is late-bound, so ImeMode is set on the form.
        sender.ImeMode = ImeMode.OnHalf
        ' Clearing first keeps a reloaded form from stacking a second copy of the tree on top of
        ' the first.
        ClassTreeView.Nodes.Clear()
        ShowClassList()
        ' Turning off the new-row placeholder keeps Rows.Count equal to the real lines. The empty
        ' checks and ProductCount's loop rely on this, because every counted row must hold numbers
        ' in cells 4 and 5.
        ProductDataGridView.AllowUserToAddRows = False
        ProductInDataGridView.AllowUserToAddRows = False
        ByBarcodeTextBox.Text = ""
        ByBarcodeCheckBox.Checked = True
        ByBarcodeTextBox.Focus()
        ' Whether the operator can be picked by hand depends on RoleCheck for this form. When the
        ' combo is hidden nothing is picked, and the saved CreatorID falls back to UserID.
        CreatorComboBox.Visible = RoleCheck(UserLevel, "ProductIn")

        ' The order of the Columns.Add calls below fixes the cell indexes used everywhere in this
        ' form: 0 ID, 1 name, 2 class, 3 brand/model/standard, 4 price, 5 quantity, 6 unit, 7
        ' subtotal, 8 barcode, 9 remark. AddProductIn, BarCodeAddProduct, ProductCount and
        ' ProductInDatabase address cells by these numbers.
        ProductInDataGridView.Columns.Clear()
        Dim ProductIDColumn As New DataGridViewTextBoxColumn()
        Dim ProductNameColumn As New DataGridViewTextBoxColumn()
        Dim ProductClassColumn As New DataGridViewTextBoxColumn()
        Dim ProductModelColumn As New DataGridViewTextBoxColumn()
        Dim ProductPriceInColumn As New DataGridViewTextBoxColumn()
        Dim InNumColumn As New DataGridViewTextBoxColumn()
        Dim UnitColumn As New DataGridViewTextBoxColumn()
        Dim TotalPriceColumn As New DataGridViewTextBoxColumn()
        Dim BarcodeColumn As New DataGridViewTextBoxColumn
        Dim MyDescribeColumn As New DataGridViewTextBoxColumn()
        '建立列的属性
        ProductIDColumn.DataPropertyName = "ID"
        ProductIDColumn.Name = "ID"
        ProductIDColumn.HeaderText = "商品ID"
        ProductIDColumn.ReadOnly = True
        ProductNameColumn.DataPropertyName = "Name"
        ProductNameColumn.Name = "Name"
        ProductNameColumn.HeaderText = "产品名称"
        ' Although this column is named ClassID, AddProductIn and BarCodeAddProduct fill it with
        ' the class name.
        ProductClassColumn.DataPropertyName = "ClassID"
        ProductClassColumn.Name = "ClassID"
        ProductClassColumn.HeaderText = "类别"
        ProductClassColumn.ReadOnly = True
        ProductModelColumn.DataPropertyName = "Model"
        ProductModelColumn.Name = "Model"
        ProductModelColumn.HeaderText = "型号"
        ProductPriceInColumn.DataPropertyName = "PriceIn"
        ProductPriceInColumn.Name = "PriceIn"
        ProductPriceInColumn.HeaderText = "入库价"
        InNumColumn.DataPropertyName = "InNum"
        InNumColumn.Name = "InNum"
        InNumColumn.HeaderText = "入库数量"
        UnitColumn.DataPropertyName = "Unit"
        UnitColumn.Name = "Unit"
        UnitColumn.HeaderText = "单位"
        TotalPriceColumn.DataPropertyName = "PriceCount"
        TotalPriceColumn.Name = "PriceCount"
        TotalPriceColumn.HeaderText = "小计"
        ' Subtotal is read-only because ProductCount overwrites it with price times quantity on
        ' every recalculation.
        TotalPriceColumn.ReadOnly = True
        BarcodeColumn.DataPropertyName = "Barcode"
        BarcodeColumn.Name = "Barcode"
        BarcodeColumn.HeaderText = "条形码"
        BarcodeColumn.ReadOnly = True
        MyDescribeColumn.DataPropertyName = "MyDescribe"
        MyDescribeColumn.Name = "MyDescribe"
        MyDescribeColumn.HeaderText = "备注"
        ProductInDataGridView.Columns.Add(ProductIDColumn)
        ProductInDataGridView.Columns.Add(ProductNameColumn)
        ProductInDataGridView.Columns.Add(ProductClassColumn)
        ProductInDataGridView.Columns.Add(ProductModelColumn)
        ProductInDataGridView.Columns.Add(ProductPriceInColumn)
        ProductInDataGridView.Columns.Add(InNumColumn)
        ProductInDataGridView.Columns.Add(UnitColumn)
        ProductInDataGridView.Columns.Add(TotalPriceColumn)
        ProductInDataGridView.Columns.Add(BarcodeColumn)
        ProductInDataGridView.Columns.Add(MyDescribeColumn)

        Dim MyData As DataSet
        Dim TClass As ClassData

        ' Each supplier becomes an item whose value is the supplier ID and whose text joins name,
        ' contact and class. ProductInDatabase, ProductListExcel and ProductListPrint read the
        ' value back through TryCast.
        SupplierComboBox.Items.Clear()
        TClass = New ClassData
        If TClass.OpenDB Then
            MyData = TClass.GetDataSet("select A.ID as 供应商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.Telephone as 电话,A.ContactName as 联系人,A.Address as 地址 from SupplierMain A,SupplierClass B Where A.ClassID=B.ClassID ", "Supplier")
            For Each mydatarow As DataRow In MyData.Tables("Supplier").Rows
                SupplierComboBox.Items.Add(New item(mydatarow("供应商ID").ToString, mydatarow("名称").ToString & "-" & mydatarow("联系人").ToString & "(" & mydatarow("类别").ToString & ")"))
            Next
            TClass.CloseDB()
        End If

        CreatorComboBox.Items.Clear()

        ' TClass is reused: the supplier load closed it, so it is opened again for the creator
        ' list.
        If TClass.OpenDB Then
            ' Users are ordered by ClassID, so users of one class sit together in the list.
            MyData = TClass.GetDataSet("select A.ID as 用户ID,A.UserName as 用户名,A.MyName as 名称,B.ClassName as 类别 from UserMain A,UserClass B Where A.ClassID=B.ClassID order by A.ClassID", "Creator")
            For Each mydatarow As DataRow In MyData.Tables("Creator").Rows
                CreatorComboBox.Items.Add(New item(mydatarow("用户ID").ToString, mydatarow("用户名").ToString & "-" & mydatarow("名称").ToString & "(" & mydatarow("类别").ToString & ")"))
            Next
            TClass.CloseDB()
        End If
        Me.Text = "商品入库-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub

    ''' <summary>
    ''' Double-clicking a search result starts the add path. It warns on a zero or negative purchase
    ''' price and on a product already in the list, then hands the chosen product to ProductInMsgBox
    ''' through the shared ProductAccess variables.
    ''' </summary>
    Private Sub ProductDataGridView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProductDataGridView.MouseDoubleClick
        If ProductDataGridView.RowCount <= 0 Then Exit Sub
        If CDbl(ProductDataGridView.CurrentRow.Cells("进货价").Value.ToString) <= 0 Then
            If MessageBox.Show("该商品价格不正常！！！是否继续入库？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        If ProductInDataGridView.Rows.Count > 0 Then
            For i As Integer = 0 To ProductInDataGridView.Rows.Count - 1
                ' Products are compared by ID as numbers. The first match asks once and Exit For
                ' stops further prompts; confirming adds another row instead of raising the
                ' existing row's quantity.
                If CDbl(ProductDataGridView.CurrentRow.Cells("产品ID").Value.ToString) = CDbl(ProductInDataGridView.Rows(i).Cells(0).Value.ToString) Then
                    If MessageBox.Show("该商品已在入库列表中！继续入库将再增加一行该商品，是否继续入库？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            Next
        End If
        ProductAccessState = 0
        ' ProductAccessStoreNum carries the current stock. ProductAccessNum is not set here and
        ' keeps whatever value it last had.
        ProductAccessName = ProductDataGridView.CurrentRow.Cells("产品名称").Value.ToString
        ProductAccessPrice = CDbl(ProductDataGridView.CurrentRow.Cells("进货价").Value.ToString)
        ProductAccessStoreNum = CDbl(ProductDataGridView.CurrentRow.Cells("库存").Value.ToString)
        ' The dialog is modal, so ProductCount runs only after it closes and includes any row
        ' added while it was open.
        ProductInMsgBox.ShowDialog()
        ProductCount()
    End Sub

    ''' <summary>
    ''' Copies the current search-result row into a new in-list row. Price and quantity come from
    ''' ProductAccessPrice and ProductAccessNum rather than from the grid, so those must be set
    ''' before the call. Cell 7 is left empty here and filled by the ProductCount call at the end.
    ''' </summary>
    Public Sub AddProductIn()
        If ProductDataGridView.RowCount <= 0 Then Exit Sub

        Dim DataRow As New DataGridViewRow
        DataRow.CreateCells(ProductInDataGridView)
        DataRow.Cells(0).Value = ProductDataGridView.CurrentRow.Cells("产品ID").Value.ToString
        DataRow.Cells(1).Value = ProductDataGridView.CurrentRow.Cells("产品名称").Value.ToString
        DataRow.Cells(2).Value = ProductDataGridView.CurrentRow.Cells("类别").Value.ToString
        DataRow.Cells(3).Value = ProductDataGridView.CurrentRow.Cells("品牌").Value.ToString & " " & ProductDataGridView.CurrentRow.Cells("型号").Value.ToString & " " & ProductDataGridView.CurrentRow.Cells("规格").Value.ToString
        DataRow.Cells(4).Value = ProductAccessPrice
        DataRow.Cells(5).Value = ProductAccessNum
        DataRow.Cells(6).Value = ProductDataGridView.CurrentRow.Cells("单位").Value.ToString
        DataRow.Cells(8).Value = ProductDataGridView.CurrentRow.Cells("条形码").Value.ToString
        ' The remark is cut to its first 30 characters and a space is appended; with the box
        ' unticked it is a single space. Either way the cell is never the empty string that
        ' ProductInDataGridView_CellValidating rejects for MyDescribe.
        If LoadMyDescribeCheckBox.Checked = True Then
            DataRow.Cells(9).Value = Mid(ProductDataGridView.CurrentRow.Cells("产品描述").Value.ToString, 1, 30) & " "
        Else
            DataRow.Cells(9).Value = " "
        End If
        ProductInDataGridView.Rows.Add(DataRow)
        ProductCount()
    End Sub

    ''' <summary>
    ''' Writes the dialog's price and quantity into CurrentRow; ProductAccessRowID is not consulted.
    ''' The current row must therefore still be the one that was double-clicked when the dialog
    ''' opened.
    ''' </summary>
    Public Sub EditProductIn()
        If ProductInDataGridView.RowCount <= 0 Then Exit Sub
        ProductInDataGridView.CurrentRow.Cells(4).Value = ProductAccessPrice
        ProductInDataGridView.CurrentRow.Cells(5).Value = ProductAccessNum
        ProductCount()
    End Sub

    Private Sub ProductInDataGridView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProductInDataGridView.MouseDoubleClick
        If ProductInDataGridView.RowCount <= 0 Then Exit Sub
    End Sub


    ''' <summary>
    ''' Both number columns use the same pattern: an optional plus sign, digits, then either a dot
    ''' followed by digits or more digits. So 12 and +3.50 pass, while 3., .5, -1 and an empty cell
    ''' are refused and the edit stays open. Name, Model, Unit and MyDescribe only have to be
    ''' non-empty.
    ''' </summary>
    Private Sub ProductInDataGridView_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles ProductInDataGridView.CellValidating
        If ProductInDataGridView.Columns(e.ColumnIndex).Name = "PriceIn" Then
            Dim reg As Regex = New Regex("^[+]?[\d]+(([\.]{1}[\d]+)|([\d]*))$")
            Dim result As Boolean = reg.IsMatch(e.FormattedValue.ToString())
            If result = False Then
                MsgBox("数值不正确!")
                e.Cancel = True
            End If
        ElseIf ProductInDataGridView.Columns(e.ColumnIndex).Name = "InNum" Then
            Dim reg As Regex = New Regex("^[+]?[\d]+(([\.]{1}[\d]+)|([\d]*))$")
            Dim result As Boolean = reg.IsMatch(e.FormattedValue.ToString())
            If result = False Then
                MsgBox("数值不正确!")
                e.Cancel = True
            End If
        ElseIf ProductInDataGridView.Columns(e.ColumnIndex).Name = "Name" Then
            If e.FormattedValue.ToString() = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        ElseIf ProductInDataGridView.Columns(e.ColumnIndex).Name = "Model" Then
            If e.FormattedValue.ToString() = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        ElseIf ProductInDataGridView.Columns(e.ColumnIndex).Name = "Unit" Then
            If e.FormattedValue.ToString() = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        ElseIf ProductInDataGridView.Columns(e.ColumnIndex).Name = "MyDescribe" Then
            If e.FormattedValue.ToString() = "" Then
                MsgBox("不能为空!")
                e.Cancel = True
            End If
        End If
        ' ProductCount runs even when the edit is cancelled. During validation the cell's Value
        ' still holds the old content, so the new entry reaches the totals through the CellEndEdit
        ' handler.
        ProductCount()

    End Sub

    ''' <summary>
    ''' The edit path. State 1 and the clicked row's index, name, price and quantity are passed to
    ''' ProductInMsgBox. Totals are not refreshed here; EditProductIn does that.
    ''' </summary>
    Private Sub ProductInDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductInDataGridView.CellDoubleClick
        If ProductInDataGridView.RowCount <= 0 Then Exit Sub
        ProductAccessState = 1
        ProductAccessRowID = ProductInDataGridView.CurrentRow.Index
        ProductAccessName = ProductInDataGridView.CurrentRow.Cells(1).Value.ToString
        ProductAccessPrice = CDbl(ProductInDataGridView.CurrentRow.Cells(4).Value.ToString)
        ProductAccessNum = CDbl(ProductInDataGridView.CurrentRow.Cells(5).Value.ToString)
        ProductInMsgBox.ShowDialog()
    End Sub

    Private Sub ProductInDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ProductInDataGridView.CellEndEdit
        ProductCount()
    End Sub

    Private Sub DeleteProductInButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteProductInButton.Click
        If ProductInDataGridView.RowCount <= 0 Then Exit Sub
        ' Only the current row is removed, and the totals are then recomputed so the label and
        ' TotalPrice drop the deleted line.
        ProductInDataGridView.Rows.RemoveAt(ProductInDataGridView.CurrentRow.Index)
        ProductCount()
    End Sub


    ''' <summary>
    ''' Shared by both purchase-price range boxes. The pattern lets a digit or a dot through, and
    ''' backspace passes as well. A dot is refused when the box is empty or already contains one, so
    ''' typing 12 then a dot gives 12., while a second or leading dot is dropped. The test looks at
    ''' the whole text, not at the caret position.
    ''' </summary>
    Private Sub ByPriceInTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByPriceInTextBox1.KeyPress, ByPriceInTextBox2.KeyPress
        e.Handled = True
        If System.Text.RegularExpressions.Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If e.KeyChar = "." And (InStr(sender.Text, ".") > 0 Or sender.Text = "") Then e.Handled = True Else e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Letters, digits and backspace are typed normally. Enter is swallowed and adds the exactly
    ''' matching product through BarCodeAddProduct, so each code followed by Enter adds one piece.
    ''' </summary>
    Private Sub ByBarcodeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByBarcodeTextBox.KeyPress
        e.Handled = True
        If System.Text.RegularExpressions.Regex.IsMatch(e.KeyChar, "[A-Za-z0-9]") Or e.KeyChar = Chr(8) Then
            '以上代码在本程序中起限制作用：只能输入字母(不分大小写),数字！！
            e.Handled = False
        ElseIf e.KeyChar = Chr(13) Then
            e.Handled = True
            BarCodeAddProduct()
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every change re-queries products whose barcode starts with the box text, without the IsValid
    ''' condition. Clearing the box after a barcode is added also fires this handler, which lists
    ''' every product with a barcode again.
    ''' </summary>
    Private Sub ByBarcodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ByBarcodeTextBox.TextChanged
        Dim MyData As DataSet
        Dim TClass As ClassData
        TClass = New ClassData
        If TClass.OpenDB Then
            MyData = TClass.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.Barcode like '" & ByBarcodeTextBox.Text.Trim.Replace("'", "''") & "%'", "Product")
            ProductDataGridView.DataSource = MyData.Tables("Product").DefaultView
            TClass.CloseDB()
        End If
    End Sub


    ''' <summary>
    ''' Runs its steps in order: confirm, check that the list is not empty, save, optionally print,
    ''' then optionally clear. Printing comes after saving so that the slip shows the number PLID
    ''' received from the saved header.
    ''' </summary>
    Private Sub InSubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InSubmitButton.Click
        If MessageBox.Show("确定入库？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub
        If ProductInDataGridView.Rows.Count <= 0 Then MsgBox("当前没有入库的商品！") : Exit Sub
        ' In this one-line If the Exit Sub belongs to the Else part, so only a failed save stops
        ' here; a successful save goes on to the print prompt.
        If ProductInDatabase() Then MsgBox("入库成功！") Else MsgBox("入库失败！") : Exit Sub
        If (MessageBox.Show("是否打印入库单？", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes) Then
            ProductListPrint()
        End If
        ' Declining keeps both the rows and the saved PLID. Submitting them again writes another
        ' header and adds the quantities to stock a second time.
        If (MessageBox.Show("单号：" & PLID & " 入库完成！" & vbLf & "是否清空当前入库表商品并进行下一单？", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes) Then
            ProductInDataGridView.Rows.Clear()
            ProductInDataGridView.Refresh()
            PLID = "I-" & Now.ToString("yyyy") & "-________"
        End If
    End Sub

    ''' <summary>
    ''' Exports the list whether or not it has been saved; before saving, the sheet shows the
    ''' placeholder PLID.
    ''' </summary>
    Private Sub ExcelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelButton.Click
        If ProductInDataGridView.Rows.Count <= 0 Then MsgBox("当前没有入库的商品！") : Exit Sub
        ProductListExcel()
    End Sub

    ''' <summary>
    ''' Recomputes everything from the grid instead of adjusting running totals, so it gives the
    ''' same result after any add, edit or delete. For rows priced 2.5 × 4 and 10 × 1 it writes
    ''' subtotals 10 and 10, sets TotalPrice to 20 and Total to 5, and the label reads 共 2 种 5 件
    ''' with ￥20.00 and the CapitalRMB text of 20.
    ''' </summary>
    Public Sub ProductCount()
        Dim i As Integer = 0
        Dim Total As Double = 0
        TotalPrice = 0
        Dim TotalCount As Integer = 0
        ' TotalCount counts rows, that is lines, while Total sums quantities, so a product added
        ' twice counts as two lines.
        TotalCount = ProductInDataGridView.Rows.Count
        For i = 0 To TotalCount - 1
            TotalPrice = TotalPrice + (CDbl(ProductInDataGridView.Rows(i).Cells(4).Value.ToString) * CDbl(ProductInDataGridView.Rows(i).Cells(5).Value.ToString))
            Total = Total + CDbl(ProductInDataGridView.Rows(i).Cells(5).Value.ToString)
            ProductInDataGridView.Rows(i).Cells(7).Value = CDbl(ProductInDataGridView.Rows(i).Cells(4).Value.ToString) * CDbl(ProductInDataGridView.Rows(i).Cells(5).Value.ToString)
        Next
        ProductCountLabel.Text = "共 " & TotalCount & " 种  " & Total & " 件    总价格为 " & TotalPrice.ToString("￥#,##0.00") & " 元  大写：" & CapitalRMB(TotalPrice)
    End Sub

    ''' <summary>
    ''' Adds the product whose barcode equals the box text exactly, with quantity 1 and its stored
    ''' purchase price. It skips the dialog and the duplicate check of the double-click path, so
    ''' entering the same code twice gives two rows of 1.
    ''' </summary>
    Public Sub BarCodeAddProduct()
        Dim MyDataReader As OleDbDataReader
        Dim StrSql As Object
        Dim ProductPrice As Double = 0
        Dim TClass As New ClassData
        StrSql = " select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.Barcode = '" & ByBarcodeTextBox.Text.Trim.Replace("'", "''") & "'"
        If TClass.OpenDB Then
            MyDataReader = TClass.GetDataReader(StrSql)
            ' If several products share the barcode, only the first row read is used.
            If MyDataReader.Read Then
                ProductPrice = CDbl(MyDataReader("进货价"))
                If ProductPrice <= 0 Then
                    ' Cancelling closes the reader and the connection before leaving, as the
                    ' not-found branch does.
                    If MessageBox.Show("该商品价格不正常！！！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then MyDataReader.Close() : TClass.CloseDB() : Exit Sub
                End If
                Dim DataRow As New DataGridViewRow
                DataRow.CreateCells(ProductInDataGridView)
                DataRow.Cells(0).Value = MyDataReader("产品ID")
                DataRow.Cells(1).Value = MyDataReader("产品名称")
                DataRow.Cells(2).Value = MyDataReader("类别")
                DataRow.Cells(3).Value = MyDataReader("品牌") & " " & MyDataReader("型号") & " " & MyDataReader("规格")
                DataRow.Cells(4).Value = ProductPrice
                ' Quantity is fixed at 1 here; it can be changed later by double-clicking the row
                ' or editing the cell.
                DataRow.Cells(5).Value = 1
                DataRow.Cells(6).Value = MyDataReader("单位")
                DataRow.Cells(8).Value = MyDataReader("条形码")
                If LoadMyDescribeCheckBox.Checked = True Then
                    DataRow.Cells(9).Value = Mid(MyDataReader("产品描述").ToString, 1, 30) & " "
                Else
                    DataRow.Cells(9).Value = " "
                End If
                ProductInDataGridView.Rows.Add(DataRow)
            Else
                MsgBox("该产品不存在！")
                MyDataReader.Close()
                TClass.CloseDB()
                Exit Sub
            End If
            ' Clearing the box triggers ByBarcodeTextBox_TextChanged, and focus returns to the box
            ' so the next code can be entered right away.
            ByBarcodeTextBox.Text = ""
            ByBarcodeTextBox.Focus()
            MyDataReader.Close()
            TClass.CloseDB()
        End If
        ProductCount()
    End Sub

    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        If ProductInDataGridView.Rows.Count <= 0 Then MsgBox("当前没有入库的商品！") : Exit Sub
        If (MessageBox.Show("是否打印入库单？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK) Then
            ProductListPrint()
        End If
    End Sub

    ''' <summary>
    ''' Writes one ProductInList header, then for each grid row a ProductIn detail line and a stock
    ''' increase on ProductMain, all through one connection. The supplier defaults to ID 1 and the
    ''' creator to UserID when no combo entry is selected. Returns False when the connection cannot
    ''' be opened or the grid is empty, and True once every row has been written.
    ''' </summary>
    Public Function ProductInDatabase() As Boolean
        Dim MyDataReader As OleDbDataReader
        Dim InSupplierID As Integer = 1
        Dim InCreatorID As Integer = UserID
        ' TryCast gives Nothing for entries that are not item objects, which leaves the defaults
        ' in place.
        If SupplierComboBox.SelectedIndex <> -1 Then
            Dim item As item = TryCast(SupplierComboBox.Items(SupplierComboBox.SelectedIndex), item)
            If item IsNot Nothing Then
                InSupplierID = CInt(item.value)
            End If
        End If
        If CreatorComboBox.SelectedIndex <> -1 Then
            Dim item As item = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
            If item IsNot Nothing Then
                InCreatorID = CInt(item.value)
                CreatorName = item.text.ToString
            End If
        End If

        Dim StrSql As String
        Dim TClass As New ClassData
        Dim C As Integer
        Dim R As Integer
        Dim I As Integer
        If TClass.OpenDB Then
            C = ProductInDataGridView.Columns.Count
            R = ProductInDataGridView.Rows.Count
            ' An empty grid closes the connection before returning, so no header row is written
            ' for an empty receipt.
            If R <= 0 Then MsgBox("当前没有入库的商品！") : TClass.CloseDB() : Return False
            ' SoftVersion picks the timestamp syntax: the True branch uses the getdate() function,
            ' the False branch Now(). The same switch recurs for each detail row.
            If SoftVersion = True Then
                StrSql = "insert into ProductInList (CreatorID,SupplierID,RecordTime) values(" & InNumFormat(InCreatorID) & "," & InNumFormat(InSupplierID) & ",convert(varchar(100),getdate(),120)) "
            Else
                StrSql = "insert into ProductInList (CreatorID,SupplierID,RecordTime) values(" & InNumFormat(InCreatorID) & "," & InNumFormat(InSupplierID) & ",Now()) "
            End If

            TClass.ExecuteCommand(StrSql)
            Dim PListID As Integer
            ' Takes the ID that this connection's insert just made, whatever other workstations
            ' insert meanwhile; the header row must be written before any detail line so that its ID
            ' can be referenced.
            StrSql = "select @@IDENTITY as ID"
            MyDataReader = TClass.GetDataReader(StrSql)
            If MyDataReader.Read Then
                ' PLID becomes the year plus the identity value formatted by PLIDStringFormat to
                ' width 8, the same width as the eight-underscore placeholder. If no row is read,
                ' PListID keeps its default of 0 and the detail lines refer to 0.
                PLID = "I-" & Now.ToString("yyyy") & "-" & PLIDStringFormat(MyDataReader("ID"), 8)
                PListID = MyDataReader("ID")
            End If
            MyDataReader.Close()
            ' Each row produces two statements: first the detail insert from cells 0, 4 and 5 with
            ' the remark cut to 50 characters, then the stock update.
            For I = 0 To R - 1
                If SoftVersion = True Then
                    StrSql = "insert into ProductIn (ProductID,InPrice,InNum,ProductInListID,RecordTime,IsValid,MyDescribe) values(" & InNumFormat(ProductInDataGridView.Rows(I).Cells(0).Value.ToString) & "," & InNumFormat(ProductInDataGridView.Rows(I).Cells(4).Value.ToString) & "," & InNumFormat(ProductInDataGridView.Rows(I).Cells(5).Value.ToString) & "," & InNumFormat(PListID) & ",getdate(),1,'" & Mid(InStringFormat(ProductInDataGridView.Rows(I).Cells(9).Value & ""), 1, 50) & "') "
                Else
                    StrSql = "insert into ProductIn (ProductID,InPrice,InNum,ProductInListID,RecordTime,IsValid,MyDescribe) values(" & InNumFormat(ProductInDataGridView.Rows(I).Cells(0).Value.ToString) & "," & InNumFormat(ProductInDataGridView.Rows(I).Cells(4).Value.ToString) & "," & InNumFormat(ProductInDataGridView.Rows(I).Cells(5).Value.ToString) & "," & InNumFormat(PListID) & ",Now(),1,'" & Mid(InStringFormat(ProductInDataGridView.Rows(I).Cells(9).Value & ""), 1, 50) & "') "
                End If
                TClass.ExecuteCommand(StrSql)
                ' Stock rises by the row's quantity. For a row with ID 17 and quantity 3 the
                ' command is update ProductMain set StoreNum=StoreNum+3 where ID=17. A product
                ' listed on two rows is added to stock once per row.
                StrSql = "update ProductMain set StoreNum=StoreNum+" & CDbl(ProductInDataGridView.Rows(I).Cells(5).Value.ToString) & " where ID=" & CInt(ProductInDataGridView.Rows(I).Cells(0).Value.ToString) & ""
                TClass.ExecuteCommand(StrSql)
            Next
        Else
            Return False
        End If
        TClass.CloseDB()
        Return True
    End Function

    ''' <summary>
    ''' Builds an Excel sheet through late-bound COM, so Excel must be installed and every member
    ''' call is resolved at run time. For C columns and R grid rows: row 1 is a merged title of
    ''' height 80, row 2 holds the headers, rows 3 to R+2 hold the data, and row R+3 is a merged
    ''' footer of height 120. With 10 columns and 4 rows the footer lands in row 7.
    ''' </summary>
    Public Sub ProductListExcel()
        Dim MyApp, MyDoc As Object
        Dim TStr As String
        Dim C As Integer
        Dim R As Integer
        Dim I As Integer
        Dim J As Integer
        Dim RR As Integer
        MyApp = CreateObject("Excel.Application")
        MyApp.visible = True
        C = ProductInDataGridView.Columns.Count
        R = ProductInDataGridView.Rows.Count
        RR = 1
        I = 0
        MyDoc = MyApp.Workbooks.Add
        ' The Excel window caption carries the company name and today's date as yyyyMMdd.
        MyDoc.Application.ActiveWindow.Caption = Modcon.CompanyName & "入库单" & Now.ToString("yyyyMMdd")
        ' The workbook's first sheet is looked up by the name sheet1.
        Dim objWorkSheet As Object = MyDoc.Worksheets("sheet1")

        With objWorkSheet
            ' Select must come first, because the With MyApp.Selection block below formats and
            ' merges whatever range is selected, here the title row.
            .Range(.Cells(RR, 1), .Cells(RR, C)).Select()
            .Range(.Cells(RR, 1), .Cells(RR, C)).Font.Name = "黑体"
            .Range(.Cells(RR, 1), .Cells(RR, C)).Font.Bold = True
            .Range(.Cells(RR, 1), .Cells(RR, C)).Borders.LineStyle = 1
            .Range(.Cells(RR, 1), .Cells(RR, C)).RowHeight = 80
        End With

        With MyApp.Selection
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = -5002
            .MergeCells = True
        End With

        ' Placeholder supplier text, replaced below only when the selected supplier's record is
        ' found.
        TStr = vbLf & Modcon.CompanyName & "入库单" & vbLf
        TStr = TStr & "单号：" & PLID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
        TStr = TStr & "供应商：_____ 联系人：_____ 客户电话：_____ 地址：__________" & vbLf

        If SupplierComboBox.SelectedIndex <> -1 Then
            Dim item As item = TryCast(SupplierComboBox.Items(SupplierComboBox.SelectedIndex), item)
            If item IsNot Nothing Then
                Dim TClass As New ClassData
                If TClass.OpenDB Then
                    Dim MyDataReader As OleDbDataReader
                    Dim StrSql As String
                    StrSql = "select * From SupplierMain where ID=" & CInt(item.value) & ""
                    MyDataReader = TClass.GetDataReader(StrSql)
                    If MyDataReader.Read Then
                        TStr = vbLf & Modcon.CompanyName & "入库单" & vbLf
                        TStr = TStr & "单号：" & PLID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
                        TStr = TStr & "供应商：" & MyDataReader("MyName").ToString & " 联系人：" & MyDataReader("ContactName").ToString & " 电话：" & MyDataReader("Telephone").ToString & " 客户地址：" & MyDataReader("Address").ToString & vbLf
                    End If
                    TClass.CloseDB()
                End If
            End If
        End If


        ' The whole multi-line title text goes into the first cell of the merged row.
        MyApp.Cells(RR, 1) = TStr
        RR = RR + 1
        For I = 0 To C - 1
            MyApp.Cells(RR, I + 1) = ProductInDataGridView.Columns(I).HeaderText
        Next I

        With objWorkSheet
            .Range(.Cells(RR, 1), .Cells(RR, C)).Font.Name = "黑体"
            .Range(.Cells(RR, 1), .Cells(RR, C)).Font.Bold = True
            .Range(.Cells(RR, 1), .Cells(RR, C)).Borders.LineStyle = 1
            .Range(.Cells(RR, 1), .Cells(RR, C)).ColumnWidth = 12
        End With

        For J = 0 To R - 1
            RR = RR + 1
            I = 0
            For I = 0 To C - 1
                ' Every cell must hold a value, since Value.ToString is called on each one. Cell 7
                ' is filled by ProductCount, which runs after every row is added.
                MyApp.Cells(RR, I + 1) = ProductInDataGridView.Rows(J).Cells(I).Value.ToString
            Next I
            objWorkSheet.Range(objWorkSheet.Cells(RR, 1), objWorkSheet.Cells(RR, C)).Borders.LineStyle = 1
        Next
        RR = RR + 1

        With objWorkSheet
            ' Selects the footer row so that the second Selection block merges it in the same way
            ' as the title.
            .Range(.Cells(RR, 1), .Cells(RR, C)).Select()
            .Range(.Cells(RR, 1), .Cells(RR, C)).Font.Name = "黑体"
            .Range(.Cells(RR, 1), .Cells(RR, C)).Font.Bold = True
            .Range(.Cells(RR, 1), .Cells(RR, C)).Borders.LineStyle = 1
            .Range(.Cells(RR, 1), .Cells(RR, C)).RowHeight = 120
        End With

        With MyApp.Selection
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = -5002
            .MergeCells = True
        End With
        ' Refreshes ProductCountLabel so that the footer carries the current totals.
        ProductCount()

        Dim item2 As item
        If CreatorComboBox.SelectedIndex <> -1 Then
            item2 = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
            If item2 IsNot Nothing Then
                CreatorName = item2.text.ToString
            End If
        End If
        ' The footer combines the totals label, the copy and signature lines with CreatorName, and
        ' the company contact fields; the Describe text passes through CompanyDescribeFormat.
        MyApp.Cells(RR, 1) = ProductCountLabel.Text & vbLf & "白单(存根)          红单(客户)          黄单(回单)" & vbLf & "打单员：" & CreatorName & " 业务员：_____ 仓管员：_____ 检货员：_____ (收/发)货员：_____" & vbLf & "  电话：" & Telephone & "  传真：" & Facsimile & " 地址：" & Address & vbLf & CompanyDescribeFormat(Describe)

        Dim PageSetup As Object = objWorkSheet.PageSetup

        PageSetup = Nothing

        MyApp.Visible = True

    End Sub


    ''' <summary>
    ''' Prepares title, body and footer strings with their line counts and hands them, together with
    ''' the grid, PrintType and PLID, to StringPrintDocument. It then sizes a custom paper to the
    ''' content and prints once the user confirms the print dialog. Returns False only when an
    ''' exception is thrown; cancelling the dialog still returns True.
    ''' </summary>
    Public Function ProductListPrint() As Boolean
        Dim PrintType As Integer = 1
        Dim TitleStr As String = ""
        Dim TitleStr1 As String = ""
        Dim TitleStr2 As String = ""
        Dim BodyStr As String = ""
        Dim FooterStr1 As String = ""
        Dim FooterStr2 As String = ""
        Dim TitleRowNum1 As Integer = 0
        Dim TitleRowNum2 As Integer = 0
        Dim BodyRowNum As Integer = 0
        Dim FooterRowNum1 As Integer = 0
        Dim FooterRowNum2 As Integer = 0
        Dim BottomRowNum As Integer = 0

        Dim MyDataReader As OleDbDataReader
        ' The operator name printed in the footer follows the creator selection, as in the Excel
        ' export.
        If CreatorComboBox.SelectedIndex <> -1 Then
            Dim item2 As item = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
            If item2 IsNot Nothing Then
                CreatorName = item2.text.ToString
            End If
        End If

        TitleStr = Modcon.CompanyName & "入库单"

        TitleRowNum1 = 2
        TitleStr1 = "    单号：" & PLID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
        ' The supplier fields start as blanks to be filled in by hand and are replaced only when
        ' the selected supplier's record is found.
        TitleStr1 = TitleStr1 & "    供应商：________ 联系人：_____ 客户电话：________ 地址：_____________________ " & vbLf
        TitleRowNum2 = 2
        If SupplierComboBox.SelectedIndex <> -1 Then
            Dim item As item = TryCast(SupplierComboBox.Items(SupplierComboBox.SelectedIndex), item)
            If item IsNot Nothing Then
                Dim TClass As New ClassData
                If TClass.OpenDB Then
                    Dim StrSql As String
                    StrSql = "select * From SupplierMain where ID=" & CInt(item.value) & ""
                    MyDataReader = TClass.GetDataReader(StrSql)
                    If MyDataReader.Read Then
                        TitleStr = Modcon.CompanyName & "入库单"
                        TitleStr1 = "    单号：" & PLID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
                        TitleStr1 = TitleStr1 & "    供应商：" & MyDataReader("MyName").ToString & " 联系人：" & MyDataReader("ContactName").ToString & " 客户电话：" & MyDataReader("Telephone").ToString & " 地址：" & MyDataReader("Address").ToString & vbLf
                    End If
                    TClass.CloseDB()
                End If
            End If
        End If
        ' Refreshes the totals label before its text is copied into BodyStr.
        ProductCount()
        BodyStr = "       " & ProductCountLabel.Text
        FooterStr1 = vbLf & "白单(存根)          红单(客户)          黄单(回单)" & vbLf & "打单员：" & CreatorName & " 业务员：________ 仓管员：________ 检货员：________ (收/发)货员：________"
        FooterStr1 = FooterStr1 & vbLf & "电话：" & Telephone & "  传真：" & Facsimile & " 地址：" & Address
        FooterRowNum1 = 4
        FooterStr1 = FooterStr1 & vbLf

        Try

            ' TitleStr2 and FooterStr2 stay empty, and BodyRowNum and BottomRowNum stay 0, in this
            ' call.
            Dim document As StringPrintDocument = New StringPrintDocument(TitleStr, TitleRowNum1, TitleStr1, TitleRowNum2, BodyStr, BodyRowNum, FooterStr2, FooterRowNum2, FooterStr1, FooterRowNum1, TitleStr2, BottomRowNum, ProductInDataGridView, PrintType, PLID)
            If storedPageSettings IsNot Nothing Then
                document.DefaultPageSettings = storedPageSettings
            End If
            Dim standardMargins As New System.Drawing.Printing.Margins()
            standardMargins.Left = 0
            standardMargins.Right = 0
            standardMargins.Top = 0
            standardMargins.Bottom = 0

            ' Zero margins overwrite whatever margins the document's page settings carry at this
            ' point.
            document.DefaultPageSettings.Margins = standardMargins

            ' Estimates the height at 25 per text line: grid rows, plus the title, body and footer
            ' line counts, plus one line per 80 units of StrLen(Describe), rounded up. With 6 rows
            ' and a Describe length of 100 this gives (6+2+2+0+4+2)×25 = 400.
            Dim PageLen As Integer = ProductInDataGridView.Rows.Count * 25 + TitleRowNum1 * 25 + TitleRowNum2 * 25 + BodyRowNum * 25 + FooterRowNum1 * 25 + Math.Ceiling((StrLen(Describe) / (80))) * 25

            ' The height is then rounded up to a multiple of 575: 400 becomes 575, and 30 rows,
            ' which give 1000, become 1150.
            PageLen = Math.Ceiling(PageLen / 575) * 575

            ' PaperSize takes hundredths of an inch, so the page is 9 inches wide and its height
            ' is a multiple of 5.75 inches.
            Dim PagePaperSize As New System.Drawing.Printing.PaperSize("自定义纸张大小", 900, PageLen) '这是你本张打印纸的高度与宽度

            document.DefaultPageSettings.PaperSize = PagePaperSize

            Dim printerDialog As New PrintDialog
            printerDialog.Document = document
            Dim result As DialogResult = printerDialog.ShowDialog
            If result = Windows.Forms.DialogResult.OK Then
                document.Print()
            End If

        Catch ex As Exception
            ' Any failure while building, sizing or printing is reported and turns into False. The
            ' F7 handler uses that result to keep the list when a receipt was saved but not
            ' printed.
            MsgBox("打印错误，打印失败！请联系相关技术人员。", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Live version of the keyword filter from ShowButton_Click, applied on every text change on
    ''' its own, without the other filters.
    ''' </summary>
    Private Sub ByNameTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ByNameTextBox.TextChanged
        Dim StrSql As String
        Dim MyData As DataSet
        Dim TClass As New ClassData
        Dim i As Integer = 0
        Dim TSql As String = ""
        Dim KWords() As String
        KWords = Split(ByNameTextBox.Text.Trim, " ")
        For i = 0 To UBound(KWords, 1)
            TSql = TSql & " And (A.MyName like '%" & CommonReplace(KWords(i)) & "%' or A.Brand like '%" & CommonReplace(KWords(i)) & "%' or A.Model like '%" & CommonReplace(KWords(i)) & "%' or A.MyDescribe like '%" & CommonReplace(KWords(i)) & "%')"
        Next
        StrSql = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 " & TSql
        If TClass.OpenDB Then
            MyData = TClass.GetDataSet(StrSql, "Product")
            ProductDataGridView.DataSource = MyData.Tables("Product").DefaultView
            TClass.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change with an exact ID match and no IsValid condition.
    ''' </summary>
    Private Sub ByIDTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ByIDTextBox.TextChanged
        Dim MyData As DataSet
        Dim TClass As New ClassData
        If TClass.OpenDB Then
            MyData = TClass.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.ID=" & InNumFormat(ByIDTextBox.Text.Trim), "Product")
            ProductDataGridView.DataSource = MyData.Tables("Product").DefaultView
            TClass.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts. The form receives them while a child control has focus only if its
    ''' KeyPreview property is on. F7 saves and prints without the confirmation that
    ''' InSubmitButton_Click asks for.
    ''' </summary>
    Private Sub ProductIn_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F7 Then
            If ProductInDataGridView.Rows.Count <= 0 Then MsgBox("当前没有入库的商品！") : Exit Sub
            If ProductInDatabase() Then
                ' If printing fails, the save has still happened, so only the save message is
                ' shown and the list is kept. Otherwise, including when the print dialog is
                ' cancelled, the list is cleared and PLID is reset for the next receipt.
                If Not ProductListPrint() Then MsgBox("入库成功！") : Exit Sub
                MsgBox("入库并发送打印成功！")
                ProductInDataGridView.Rows.Clear()
                ProductInDataGridView.Refresh()
                PLID = "I-" & Now.ToString("yyyy") & "-________"

            Else
                MsgBox("入库失败！")
            End If
        End If
        If e.KeyCode = Keys.F5 Then
            ByBarcodeTextBox.Text = ""
            ByBarcodeCheckBox.Checked = True
            ByBarcodeTextBox.Focus()
        End If
        If e.KeyCode = Keys.F6 Then
            ' ProductCount runs first so that MoneyCount receives the current total.
            ProductCount()
            MoneyCount = TotalPrice
            MoneyCountForm.ShowDialog()
        End If
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub


    Private Sub MoneyCountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoneyCountButton.Click
        ProductCount()
        MoneyCount = TotalPrice
        MoneyCountForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same rules as the price boxes, plus a minus sign allowed only as the first character of an
    ''' empty box, so -5 can be typed but 5- cannot.
    ''' </summary>
    Private Sub ByStoreNumTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByStoreNumTextBox1.KeyPress, ByStoreNumTextBox2.KeyPress
        e.Handled = True
        If System.Text.RegularExpressions.Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If (e.KeyChar = "." And (InStr(sender.Text, ".") > 0 Or sender.Text = "")) Then e.Handled = True Else e.Handled = False
        ElseIf e.KeyChar = "-" And sender.Text = "" Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only digits and backspace reach the box. Char.IsDigit also accepts other Unicode decimal
    ''' digits, such as full-width ones.
    ''' </summary>
    Private Sub ByIDTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByIDTextBox.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closing is cancelled when rows are still listed and the user picks Cancel. The check does
    ''' not distinguish rows that were already saved from unsaved ones.
    ''' </summary>
    Private Sub ProductIn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ProductInDataGridView.Rows.Count > 0 Then
            If MsgBox("入库表中还有商品，请问是否确定关闭？", vbOKCancel, "提示！") = vbCancel Then e.Cancel = True
        End If
    End Sub

End Class
