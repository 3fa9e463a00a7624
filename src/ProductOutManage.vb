Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

Public Class ProductOutManage

    ''' <summary>
    ''' Connection object used only while the form loads, to fill the outbound-list combo box. Each
    ''' open is paired with a CloseDB once the rows are read.
    ''' </summary>
    Dim Obj2 As New ClassData
    ''' <summary>
    ''' Connection object shared by the product class, seller and operator loaders.
    ''' LoadClassComboBox reads through it, so it must already be open when that method is called.
    ''' The click handlers create their own ClassData instead of using this field.
    ''' </summary>
    Dim Obj As New ClassData
    ''' <summary>
    ''' When set, ProductListPrint copies these settings into the print document before it overrides
    ''' the margins and paper size. Otherwise the document keeps its own defaults.
    ''' </summary>
    Private storedPageSettings As PageSettings

    ''' <summary>
    ''' Fills the four filter combo boxes and then enables the privileged buttons. Every combo item
    ''' is built from an ID string plus a display text, and ShowButton_Click later reads that ID
    ''' back through CInt(Itm.value) to build its WHERE clauses.
    ''' </summary>
    Private Sub ProductOutManage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The sender is the form itself, so this late-bound call sets the form's input method mode
        ' to on, half-width.
        sender.ImeMode = Windows.Forms.ImeMode.OnHalf
        '加载出库编号列表
        ByDateCheckBox.Checked = True
        ' Without a placeholder new row, Rows.Count equals the number of data rows. ProductCount,
        ' the revoke loop and the Excel export can then call Value.ToString on every row without
        ' meeting an empty new row.
        ProductOutDataGridView.AllowUserToAddRows = False

        ListComboBox.Items.Clear()

        If Obj2.OpenDB = True Then
            Dim Ds2 As DataSet = Obj2.GetDataSet("select ID,RecordTime from ProductOutList order by ID Desc", "ProductOutList")
            Dim Rows2 As DataRow
            For Each Rows2 In Ds2.Tables("ProductOutList").Rows
                ' Lists are loaded newest first because of ORDER BY ID DESC. The text joins "O-",
                ' the record year, the formatted ID and the record time in parentheses. The time
                ' is shown in the current culture's date format because it goes through CDate and
                ' string concatenation.
                ListComboBox.Items.Add(New item(Rows2("ID").ToString, "O-" & CDate(Rows2("RecordTime").ToString).Year & "-" & PLIDStringFormat(Rows2("ID"), 8) & " (" & CDate(Rows2("RecordTime").ToString) & ")"))

            Next
            Obj2.CloseDB()
        End If

        ClassComboBox.Items.Clear()
        If Obj.OpenDB = True Then
            ' Starts the class tree at the top-level classes (ParentID=0) with no prefix. The
            ' recursion below adds every descendant level.
            LoadClassComboBox("select * from ProductClass where ParentID=0", Nothing)

            Obj.CloseDB()
        End If

        SellerComboBox.Items.Clear()
        If Obj.OpenDB = True Then
            ' The column aliases are Chinese, and the loop below must index rows by exactly these
            ' aliases. Renaming one here means renaming it in the Items.Add line too.
            Dim Ds2 As DataSet = Obj.GetDataSet("select A.ID as 代理商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.Telephone as 电话,A.ContactName as 联系人,A.Address as 地址 from SellerMain A,SellerClass B Where A.ClassID=B.ClassID order by A.ClassID ", "Seller")
            Dim Rows2 As DataRow
            For Each Rows2 In Ds2.Tables("Seller").Rows
                SellerComboBox.Items.Add(New item(Rows2("代理商ID").ToString, Rows2("名称").ToString & "-" & Rows2("联系人").ToString & "(" & Rows2("类别").ToString & ")"))
            Next
            Obj.CloseDB()
        End If

        CreatorComboBox.Items.Clear()
        If Obj.OpenDB = True Then
            Dim Ds2 As DataSet = Obj.GetDataSet("select A.ID as 用户ID,A.UserName as 用户名,A.MyName as 名称,B.ClassName as 类别 from UserMain A,UserClass B Where A.ClassID=B.ClassID order by A.ClassID", "Creator")
            Dim Rows2 As DataRow
            For Each Rows2 In Ds2.Tables("Creator").Rows
                CreatorComboBox.Items.Add(New item(Rows2("用户ID").ToString, Rows2("用户名").ToString & "-" & Rows2("名称").ToString & "(" & Rows2("类别").ToString & ")"))
            Next
            Obj.CloseDB()
        End If

        ' The buttons only show the permission; the revoke and remark handlers call RoleCheck
        ' again when clicked.
        RevokeButton.Enabled = RoleCheck(UserLevel, "ProductOutManage")
        SelectRevokeButton.Enabled = RoleCheck(UserLevel, "ProductOutManage")
        CountProfitButton.Enabled = RoleCheck(UserLevel, "ProductOutManage")
        EditProductAccessDescribeButton.Enabled = RoleCheck(UserLevel, "ProductOutManage")

        Me.Text = "商品出库管理-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub
    ''' <summary>
    ''' Does a depth-first walk of ProductClass, adding each class directly after its parent.
    ''' Example: two roots A and B, where A has one child C. The order is "┣A", then "┃┗C" (A was
    ''' not last, so its children get the "┃" prefix), then "┗B" (last root, so its children would
    ''' get two spaces).
    ''' </summary>
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        Dim HeadString As String = HeadStr
        Dim Ds As DataSet = Obj.GetDataSetNoName(StrSql)
        Dim ClassTable As DataTable = Ds.Tables(0)
        ' A class with no children ends the recursion here.
        If ClassTable.Rows.Count = 0 Then
            Exit Sub
        End If
        For i As Integer = 0 To ClassTable.Rows.Count - 1
            Dim strflag As String
            ' The last sibling gets the closing branch, and its descendants are indented with
            ' blanks instead of a vertical bar. That stops the bar from running past the end of
            ' the list.
            If i = ClassTable.Rows.Count - 1 Then
                strflag = "┗"
                HeadString = HeadStr & "  "
            Else
                strflag = "┣"
                HeadString = HeadStr & "┃"
            End If
            ' The item shows the parent's prefix (HeadStr). The extended prefix (HeadString) is
            ' only passed down to the children.
            ClassComboBox.Items.Add(New item(ClassTable.Rows(i)("ClassID").ToString, HeadStr & strflag & ClassTable.Rows(i)("ClassName").ToString))
            ' Recursion depth follows the depth of the class tree. Each level runs another query
            ' on the same open Obj connection.
            LoadClassComboBox("select * from ProductClass where ParentID=" & Val(ClassTable.Rows(i)("ClassID").ToString) & "", HeadString)
        Next
    End Sub
    Private Sub ByDateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByDateTimePicker1.ValueChanged

    End Sub

    ''' <summary>
    ''' Builds one SQL query from the base join plus an " And ..." clause for each checked filter,
    ''' binds the result to the grid, and then recounts the totals. The filters combine with AND, so
    ''' every checked condition must hold.
    ''' </summary>
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        ' Left joins keep every ProductOut row even when its product, class, list, operator or
        ' seller row is missing; those columns then come back empty. The 小计 column is computed
        ' here, and ProductCount recomputes it later.
        Dim StrSql As String = "select distinct A.ID as 产品出库ID,A.ProductID as 产品ID,B.Barcode as 条形码,B.MyName as 产品名称,B.Brand as 产品品牌,B.Model as 产品型号,B.Standard as 产品规格,B.PriceIn as 入库价,B.ClassID as 类别ID,C.ClassName as 类别名称,A.OutPrice as 出库价,A.OutNum as 出库数量,B.Unit as 单位,A.OutPrice*A.OutNum as 小计,A.ProductOutListID as 出库单号,A.RecordTime as 出库日期,E.UserName as 操作员,E.MyName as 操作员姓名,G.ClassName as 操作员类别,F.MyName as 代理商名称,F.ContactName as 代理商联系人,H.ClassName as 代理商类别,A.IsValid as 是否有效,B.MyDescribe as 产品描述,A.MyDescribe as 备注 from (ProductOut A left join (ProductMain B Left join ProductClass C On B.ClassID=C.ClassID) On A.ProductID=B.ID) left join ((ProductOutList D  Left join (UserMain  E left join UserClass G On E.ClassID=G.ClassID) On D.CreatorID=E.ID) Left Join (SellerMain F Left Join SellerClass H On F.ClassID=H.ClassID) On D.SellerID=F.ID) On A.ProductOutListID=D.ID Where A.ID>0 "
        ' With the box unchecked, revoked rows (IsValid=0) are hidden, while edited rows
        ' (IsValid=2) still show.
        If IsValidCheckBox.Checked = False Then
            StrSql = StrSql & " And A.IsValid<>0"
        End If

        ' The range covers whole days: from 00:00:00 on the first picker's date to 23:59:59 on the
        ' second's. The quoted times in the format strings are written out as literal text.
        If ByDateCheckBox.Checked = True Then   '日期检索
            If SoftVersion = True Then
                ' SoftVersion chooses the date delimiter: single quotes in this branch, and
                ' Access-style # delimiters in the other.
                StrSql = StrSql & " And A.RecordTime Between '" & ByDateTimePicker1.Value.ToString("yyyy-MM-dd '00:00:00'") & "' and '" & ByDateTimePicker2.Value.ToString("yyyy-MM-dd '23:59:59'") & "'"
            Else
                StrSql = StrSql & " And A.RecordTime Between #" & ByDateTimePicker1.Value.ToString("yyyy-MM-dd '00:00:00'") & "# and #" & ByDateTimePicker2.Value.ToString("yyyy-MM-dd '23:59:59'") & "#"
            End If

        End If

        If ByListCheckBox.Checked = True Then   '单号检索
            ' With the filter checked but nothing selected, the query is restricted to list ID 0
            ' instead of dropping the condition. The class, operator, seller and product ID
            ' filters below work the same way.
            If ListComboBox.SelectedIndex = -1 Then
                StrSql = StrSql & " And A.ProductOutListID= 0 "
            Else
                Dim Itm As item = TryCast(ListComboBox.Items(ListComboBox.SelectedIndex), item)
                If Itm IsNot Nothing Then
                    StrSql = StrSql & " And A.ProductOutListID= " & CInt(Itm.value) & ""
                End If

            End If
        End If
        If ByProductClassCheckBox.Checked = True Then   '按类别检索
            If ClassComboBox.SelectedIndex = -1 Then
                StrSql = StrSql & " And B.ClassID= 0 "
            Else
                Dim Itm As item = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
                If Itm IsNot Nothing Then
                    StrSql = StrSql & " And B.ClassID= " & CInt(Itm.value) & " "
                End If
            End If
        End If
        If ByCreatorCheckBox.Checked = True Then   '按操作员检索
            If CreatorComboBox.SelectedIndex = -1 Then
                StrSql = StrSql & " And D.CreatorID= 0 "
            Else
                Dim Itm As item = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
                If Itm IsNot Nothing Then
                    StrSql = StrSql & " And D.CreatorID= " & CInt(Itm.value) & " "
                End If


            End If
        End If

        If BySellerCheckBox.Checked = True Then   '按代理商检索
            If SellerComboBox.SelectedIndex = -1 Then
                StrSql = StrSql & " And D.SellerID= 0 "
            Else
                Dim Itm As item = TryCast(SellerComboBox.Items(SellerComboBox.SelectedIndex), item)
                If Itm IsNot Nothing Then
                    StrSql = StrSql & " And D.SellerID= " & CInt(Itm.value) & " "
                End If


            End If
        End If
        If ByProductIDCheckBox.Checked = True Then   '按产品ID检索
            ' A blank product ID, like an empty selection above, becomes a condition on ID 0.
            If ByProductIDTextBox.Text.Trim = "" Or ByProductIDTextBox.Text.Trim = Nothing Then
                StrSql = StrSql & " And A.ProductID=0"
            Else
                StrSql = StrSql & " And A.ProductID=" & InNumFormat(CommonReplace(ByProductIDTextBox.Text.Trim)) & ""

            End If
        End If
        ' The barcode must match exactly, unlike the product-name filter, which uses LIKE.
        If ByBarcodeCheckBox.Checked = True Then   '按条形码检索
            StrSql = StrSql & " And B.Barcode='" & InStringFormat(ByBarcodeTextBox.Text.Trim) & "'"

        End If
        If ByProductNameCheckBox.Checked = True Then   '按产品名称检索
            Dim j As Integer = 0
            Dim strPara As String = ""
            ' Each space-separated word becomes its own AND group, so every word must appear in at
            ' least one of the five text columns. Example: "red 500" gives two groups. An empty
            ' box splits into one empty word, which gives LIKE '%%'.
            Dim Paras As Array = Split(ByProductNameTextBox.Text.Trim, " ")

            For j = 0 To UBound(Paras)
                strPara = strPara & " And (B.MyName like '%" & CommonReplace(Paras(j)) & "%' or B.Brand like '%" & CommonReplace(Paras(j)) & "%' or B.Model like '%" & CommonReplace(Paras(j)) & "%' or B.MyDescribe like '%" & CommonReplace(Paras(j)) & "%' or A.MyDescribe like '%" & CommonReplace(Paras(j)) & "%')"
            Next
            StrSql = StrSql & strPara
        End If

        ' Uses a fresh connection per query, so this handler does not depend on the state of the
        ' form-level objects.
        Dim obj3 As New ClassData
        If obj3.OpenDB = True Then
            Dim ds As DataSet = obj3.GetDataSet(StrSql, "ProductOut")
            '设置DataGridView的数据源
            ProductOutDataGridView.DataSource = ds.Tables("ProductOut").DefaultView
            obj3.CloseDB()
        End If

        ' Recounts after every rebind so the summary label matches the rows now shown.
        ProductCount()

    End Sub


    ''' <summary>
    ''' Goes through every grid row, including revoked ones. It rewrites each row's 小计 as price
    ''' times quantity, sums the quantities and amounts, and writes the summary to
    ''' ProductCountLabel. Example: rows (2.5 × 4) and (10 × 1) give 2 rows, 5 items and ￥12.50.
    ''' </summary>
    Sub ProductCount()
        Dim ProductNum As Double = 0
        Dim ProductPrice As Double = 0
        Dim a As Integer = 0
        Dim b As Integer = 0
        ' The row count is what the label reports as the number of kinds, even if one product
        ' appears in several rows.
        b = ProductOutDataGridView.Rows.Count
        For a = 0 To b - 1
            ProductPrice = ProductPrice + CDbl(ProductOutDataGridView.Rows(a).Cells("出库价").Value.ToString) * CDbl(ProductOutDataGridView.Rows(a).Cells("出库数量").Value.ToString)
            ProductNum = ProductNum + CDbl(ProductOutDataGridView.Rows(a).Cells("出库数量").Value.ToString)
            ' Recomputed here because SelectEdit changes price and quantity in the grid without
            ' touching 小计.
            ProductOutDataGridView.Rows(a).Cells("小计").Value = CDbl(ProductOutDataGridView.Rows(a).Cells("出库价").Value.ToString) * CDbl(ProductOutDataGridView.Rows(a).Cells("出库数量").Value.ToString)
        Next
        ' The label text is reused by the Excel footer and the print body, so those callers run
        ' ProductCount first to refresh it.
        ProductCountLabel.Text = "共 " & b & " 种  " & ProductNum & " 件    " & "总价格为 " & ProductPrice.ToString("￥#,##0.00") & " 元  " & "大写：" & CapitalRMB(ProductPrice)

    End Sub
    ''' <summary>
    ''' Only digits and backspace (Chr(8)) pass; every other key press is swallowed.
    ''' </summary>
    Private Sub ByProductIDTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByProductIDTextBox.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Revokes every valid row now in the grid, which is the current filter result and not just one
    ''' list. Each such row is marked IsValid=0 and its quantity is added back to stock.
    ''' </summary>
    Private Sub RevokeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevokeButton.Click
        If RoleCheck(UserLevel, "ProductOutManage") = False Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If
        If MessageBox.Show("确定撤销当前出库商品？！该操作将还原当前商品库存数据！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If

        Dim code_obj As New ClassData

        If code_obj.OpenDB() = True Then
            Dim StrSqlCode As String
            Dim i, n As Integer, ColCount As Integer
            ColCount = ProductOutDataGridView.Columns.Count  '获取列数
            n = ProductOutDataGridView.Rows.Count '获取行数
            ' This early exit closes the connection before returning.
            If n <= 0 Then
                MsgBox("当前没有要处理的商品！")
                code_obj.CloseDB()
                Exit Sub
            End If
            Dim proN As Double = 0
            Dim proNum As Double = 0
            Dim proSum As Double = 0

            ' Each row runs two separate UPDATE statements, one after the other.
            For i = 0 To n - 1
                ' Skips rows already revoked, so running this twice does not return the same
                ' quantity to stock twice. Edited rows (IsValid=2) are revoked using their
                ' current, edited quantity.
                If CInt(ProductOutDataGridView.Rows(i).Cells("是否有效").Value.ToString) <> 0 Then
                    StrSqlCode = "Update ProductOut set IsValid=0 where ID=" & InNumFormat(CInt(ProductOutDataGridView.Rows(i).Cells("产品出库ID").Value.ToString)) & ""
                    code_obj.ExecuteCommand(StrSqlCode)

                    ' Example: a row with quantity 3 for product 15 raises that product's StoreNum
                    ' by 3.
                    StrSqlCode = "update ProductMain set StoreNum=StoreNum+" & InNumFormat(CDbl(ProductOutDataGridView.Rows(i).Cells("出库数量").Value.ToString)) & " where ID=" & InNumFormat(CInt(ProductOutDataGridView.Rows(i).Cells("产品ID").Value.ToString)) & ""
                    code_obj.ExecuteCommand(StrSqlCode)

                    ' Marks the grid cell too, so a second click in the same view sees the row as
                    ' revoked without requerying.
                    ProductOutDataGridView.Rows(i).Cells("是否有效").Value = 0
                    proN = proN + 1
                    proNum = proNum + CDbl(ProductOutDataGridView.Rows(i).Cells("出库数量").Value.ToString)
                    proSum = proSum + CDbl(ProductOutDataGridView.Rows(i).Cells("出库价").Value.ToString) * CDbl(ProductOutDataGridView.Rows(i).Cells("出库数量").Value.ToString)
                End If
            Next i
            MsgBox("操作成功!" & ControlChars.Lf & "共撤销" & proN & "种 " & proNum & "件 总价格： " & proSum.ToString("￥#,##0.00") & "元" & ControlChars.Lf & "大写:" & CapitalRMB(proSum))
            code_obj.CloseDB()
            ProductOutDataGridView.Refresh()
        End If

        ' Runs even when the connection failed to open.
        ProductCount()
    End Sub

    ''' <summary>
    ''' Same two updates as RevokeButton_Click, but only for the grid's current row, so the reported
    ''' totals cover at most one row.
    ''' </summary>
    Private Sub SelectRevokeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectRevokeButton.Click
        If ProductOutDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        If RoleCheck(UserLevel, "ProductOutManage") = False Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If
        If MessageBox.Show("确定撤销当前出库商品？！该操作将还原当前商品库存数据！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If

        Dim code_obj As New ClassData

        If code_obj.OpenDB() = True Then
            Dim StrSqlCode As String
            Dim i As Integer, ColCount As Integer
            ColCount = ProductOutDataGridView.Columns.Count  '获取列数
            i = ProductOutDataGridView.Rows.Count '获取行数
            If i <= 0 Then
                MsgBox("当前没有要处理的商品！")
                Exit Sub
            End If
            Dim proN As Double = 0
            Dim proNum As Double = 0
            Dim proSum As Double = 0

            ' A current row that is already revoked leaves the database untouched, and the message
            ' then reports zero rows.
            If CInt(ProductOutDataGridView.CurrentRow.Cells("是否有效").Value.ToString) <> 0 Then
                StrSqlCode = "Update ProductOut set IsValid=0 where ID=" & InNumFormat(CInt(ProductOutDataGridView.CurrentRow.Cells("产品出库ID").Value.ToString)) & ""
                code_obj.ExecuteCommand(StrSqlCode)

                StrSqlCode = "update ProductMain set StoreNum=StoreNum+" & InNumFormat(CDbl(ProductOutDataGridView.CurrentRow.Cells("出库数量").Value.ToString)) & " where ID=" & InNumFormat(CInt(ProductOutDataGridView.CurrentRow.Cells("产品ID").Value.ToString)) & ""
                code_obj.ExecuteCommand(StrSqlCode)

                ProductOutDataGridView.CurrentRow.Cells("是否有效").Value = 0
                proN = proN + 1
                proNum = proNum + CDbl(ProductOutDataGridView.CurrentRow.Cells("出库数量").Value.ToString)
                proSum = proSum + CDbl(ProductOutDataGridView.CurrentRow.Cells("出库价").Value.ToString) * CDbl(ProductOutDataGridView.CurrentRow.Cells("出库数量").Value.ToString)
            End If

            MsgBox("操作成功!" & ControlChars.Lf & "共撤销" & proN & "种 " & proNum & "件 总价格： " & proSum.ToString("￥#,##0.00") & "元" & ControlChars.Lf & "大写:" & CapitalRMB(proSum))
            code_obj.CloseDB()
            ProductOutDataGridView.Refresh()
        End If

        ProductCount()
    End Sub

    ''' <summary>
    ''' Applies an edit to the current row from the shared ProductAccessPrice and ProductAccessNum
    ''' values, which EditButton_Click seeds from that row before opening ProductOutMsgbox.
    ''' </summary>
    Sub SelectEdit()    ' 编辑出库
        If ProductOutDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        If RoleCheck(UserLevel, "ProductOutManage") = False Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If

        Dim code_obj As New ClassData

        If code_obj.OpenDB() = True Then
            Dim StrSqlCode As String
            Dim i As Integer, ColCount As Integer
            ColCount = ProductOutDataGridView.Columns.Count  '获取列数
            i = ProductOutDataGridView.Rows.Count '获取行数
            If i <= 0 Then
                MsgBox("当前没有要处理的商品！")
                Exit Sub
            End If

            ' Stock is adjusted by the difference, using the old quantity still in the grid.
            ' Example: old 10, new 7 gives StoreNum+10-7, a net 3 back to stock. The grid must
            ' still hold the pre-edit quantity when this runs, which the cell updates below keep
            ' true for the next edit.
            If CInt(ProductOutDataGridView.CurrentRow.Cells("是否有效").Value.ToString) <> 0 Then   ' 当记录有效的时候
                '先更新库存
                StrSqlCode = "update ProductMain set StoreNum=StoreNum+" & InNumFormat(CDbl(ProductOutDataGridView.CurrentRow.Cells("出库数量").Value.ToString)) & "-" & InNumFormat(CStr(ProductAccessNum)) & " where ID=" & InNumFormat(CInt(ProductOutDataGridView.CurrentRow.Cells("产品ID").Value.ToString)) & ""
                code_obj.ExecuteCommand(StrSqlCode)
                '更新记录
                StrSqlCode = "Update ProductOut set IsValid=2,OutPrice=" & InNumFormat(CStr(ProductAccessPrice)) & ",OutNum=" & InNumFormat(CStr(ProductAccessNum)) & " where ID=" & InNumFormat(CInt(ProductOutDataGridView.CurrentRow.Cells("产品出库ID").Value.ToString)) & ""
                ' IsValid=2 marks an edited record; it still counts as valid everywhere that only
                ' IsValid<>0 is checked.
                code_obj.ExecuteCommand(StrSqlCode)
                ' The grid is updated in place instead of requeried, so the 小计 cell is only
                ' corrected at the next ProductCount.
                ProductOutDataGridView.CurrentRow.Cells("是否有效").Value = 2
                ProductOutDataGridView.CurrentRow.Cells("出库价").Value = ProductAccessPrice
                ProductOutDataGridView.CurrentRow.Cells("出库数量").Value = ProductAccessNum
            End If

            code_obj.CloseDB()
            ProductOutDataGridView.Refresh()
        End If


    End Sub

    ''' <summary>
    ''' Builds an outbound sheet in a new Excel workbook. Row 1 is a merged title, row 2 the column
    ''' headers, then one row per grid row, then a merged footer. Example: 3 grid rows put the data
    ''' in rows 3 to 5 and the footer in row 6.
    ''' </summary>
    Sub ProductListExcel()
        Dim n, i As Integer
        Dim ListNum As String
        Dim m, j As Integer
        Dim TitleText As String

        Dim objApp As Object
        ' Late-bound COM automation, so Excel must be installed. The workbook is shown to the user
        ' and never saved or closed here.
        objApp = CreateObject("Excel.Application")
        objApp.visible = True
        Dim objBook As Object
        Dim objSheet As Object
        m = ProductOutDataGridView.Columns.Count()
        n = ProductOutDataGridView.Rows.Count() '行数
        i = 1
        j = 0

        objBook = objApp.Workbooks.Add
        objBook.Application.ActiveWindow.Caption = Modcon.CompanyName & "出库单" & Now.ToString("yyyyMMdd")
        objSheet = objBook.Worksheets("sheet1")

        With objSheet
            ' Selecting the title range matters: the Selection block that follows formats and
            ' merges whatever is selected at that moment.
            .Range(.Cells(i, 1), .Cells(i, m)).Select() : .Range(.Cells(i, 1), .Cells(i, m)).Font.Name = "黑体" : .Range(.Cells(i, 1), .Cells(i, m)).Font.Bold = True : .Range(.Cells(i, 1), .Cells(i, m)).Borders.LineStyle = 1 : .Range(.Cells(i, 1), .Cells(i, m)).RowHeight = 80
        End With
        ' Merges the selected first-row cells into one cell so the multi-line title spans the
        ' sheet width.
        With objApp.Selection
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

        ' The list number is printed as underscores, a blank to fill in by hand, not the number of
        ' any stored list.
        ListNum = "O-" & Now.ToString("yyyy") & "-" & "________"
        TitleText = vbLf & Modcon.CompanyName & "出库单" & vbLf
        TitleText = TitleText & "单号：" & ListNum & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
        TitleText += "客户：_____ 联系人：_____ 客户电话：_____ 地址：" & "__________" & vbLf
        ' The title goes into cell (1,1), which is the merged cell after the block above.
        objApp.Cells(i, 1) = TitleText
        i = i + 1
        ' Headers come from the grid's column headers, so the sheet has exactly the grid's columns
        ' in grid order.
        For j = 0 To m - 1
            objApp.Cells(i, j + 1) = ProductOutDataGridView.Columns(j).HeaderText
        Next


        With objSheet
            .Range(.Cells(i, 1), .Cells(i, m)).Font.Name = "黑体" : .Range(.Cells(i, 1), .Cells(i, m)).Font.Bold = True : .Range(.Cells(i, 1), .Cells(i, m)).Borders.LineStyle = 1 : .Range(.Cells(i, 1), .Cells(i, m)).ColumnWidth = 12
        End With



        Dim k As Integer
        ' Values are written as strings, so numbers and dates land in Excel as text.
        For k = 0 To n - 1
            i = i + 1
            j = 0
            For j = 0 To m - 1
                objApp.Cells(i, j + 1) = ProductOutDataGridView.Rows(k).Cells(j).Value.ToString()
            Next
            objSheet.Range(objSheet.Cells(i, 1), objSheet.Cells(i, m)).Borders.LineStyle = 1
        Next
        ' The footer takes the row after the last data row. It is selected and merged the same way
        ' as the title.
        i = i + 1
        With objSheet
            .Range(.Cells(i, 1), .Cells(i, m)).Select() : .Range(.Cells(i, 1), .Cells(i, m)).Font.Name = "黑体" : .Range(.Cells(i, 1), .Cells(i, m)).Font.Bold = True : .Range(.Cells(i, 1), .Cells(i, m)).Borders.LineStyle = 1 : .Range(.Cells(i, 1), .Cells(i, m)).RowHeight = 120
        End With
        '设置字对齐方式　　
        With objApp.Selection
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

        ' Refreshes the label text before it is copied into the footer.
        ProductCount()

        ' The footer uses UserName, Telephone, Facsimile, Address and Describe, which are not
        ' defined in this class.
        objApp.Cells(i, 1) = ProductCountLabel.Text & vbLf & "白单(存根)          红单(客户)          黄单(回单)" & vbLf & "打单员：" & UserName & " 业务员：_____ 仓管员：_____ 检货员：_____ (收/发)货员：_____" & vbLf & "  电话：" & Telephone & "  传真：" & Facsimile & " 地址：" & Address & vbLf & CompanyDescribeFormat(Describe) & vbLf & vbLf
        With objSheet.PageSetup
        End With

        objApp.Visible = True
    End Sub

    ''' <summary>
    ''' Prints the grid as an outbound slip through StringPrintDocument. It passes the header, body
    ''' and footer texts with their row counts, and a paper height sized to the content.
    ''' </summary>
    Sub ProductListPrint()
        Dim ListNum As String
        Dim StrBody As String = ""
        Dim StrBody2 As String = ""
        Dim StrEnd As String = ""
        Dim StrEnd2 As String = ""

        Dim StrHead As String = ""
        Dim StrHead2 As String = ""

        Dim StrBodyRow As Integer = 0
        Dim StrHeadRow2 As Integer = 0
        Dim StrBodyRow2 As Integer = 0
        Dim StrEndRow2 As Integer = 0

        ' This value is passed straight to StringPrintDocument; its meaning is not defined here.
        Dim PrintType As Integer = 4
        Dim StrHeadRow As Integer = 0
        Dim StrEndRow As Integer = 0

        ' As in the Excel export, the list number is a blank to fill in by hand.
        ListNum = "O-" & Now.ToString("yyyy") & "-" & "________"
        StrHead = Modcon.CompanyName & "出库单"
        StrHeadRow = 2
        StrHead2 = "    单号：" & ListNum & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
        StrHead2 += "    客户：________ 联系人：_____ 客户电话：________ 地址：____________________ " & vbLf
        StrHeadRow2 = 2
        ' Runs before StrBody is built, so the body carries current totals.
        ProductCount()
        StrBody = "       " & ProductCountLabel.Text
        StrEnd = vbLf & "白单(存根)          红单(客户)          黄单(回单)" & vbLf & "打单员：" & UserName & " 业务员：________ 仓管员：________ 检货员：________ (收/发)货员：________"
        StrEnd += vbLf & "电话：" & Telephone & "  传真：" & Facsimile & " 地址：" & Address & vbLf
        StrEndRow = 4
        Try
            Dim document As New StringPrintDocument(StrHead, StrHeadRow, StrHead2, StrHeadRow2, StrBody, StrBodyRow, StrBody2, StrBodyRow2, StrEnd, StrEndRow, StrEnd2, StrEndRow2, ProductOutDataGridView, PrintType, ListNum)
            ' Stored settings are applied before the margin and paper-size overrides, so those two
            ' are always replaced.
            If Not (storedPageSettings Is Nothing) Then document.DefaultPageSettings = storedPageSettings
            Dim m As New Printing.Margins '定义边距
            m.Left = 0
            m.Right = 0
            m.Top = 0
            m.Bottom = 0
            ' All four margins are zero, so StringPrintDocument controls the whole page area.
            document.DefaultPageSettings.Margins = m    '设置边距
            ' Allows 25 units per grid row and per header or footer line, plus one 25-unit line
            ' per 80 units of StrLen(Describe). Example: 10 grid rows with the 2+2+0+4 section
            ' lines give 450. If StrLen returns 100, Ceiling(1.25)=2 adds 50, for 500.
            Dim PaperHeight As Integer = (ProductOutDataGridView.Rows.Count * 25) + (StrHeadRow * 25) + (StrHeadRow2 * 25) + (StrBodyRow * 25) + (StrEndRow * 25) + Math.Ceiling(ModFunction.StrLen(Describe) / 80) * 25

            '以下是将纸张高度大小调整为575的倍数，方便分页打印
            PaperHeight = (Math.Ceiling(PaperHeight / 575)) * 575

            ' Continuing the example, 500 rounds up to one 575-unit page. A height of 600 would
            ' become 1150.
            Dim ps As New PaperSize("自定义纸张大小", 900, PaperHeight) '可以单独设置每张纸张的大小
            document.DefaultPageSettings.PaperSize = ps '设置纸张大小

            ' Printing only happens after the user confirms the dialog; cancelling does nothing.
            Dim PrintDia As New PrintDialog()
            PrintDia.Document = document
            Dim DiaResult As DialogResult = PrintDia.ShowDialog
            If DiaResult = Windows.Forms.DialogResult.OK Then
                document.Print()
            End If
        Catch ex As Exception
            ' Any exception while building the document, showing the dialog or printing ends up
            ' here.
            MsgBox("打印错误，打印失败！请联系相关技术人员。", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The guard checks columns, not rows, so a query with zero rows still exports the headers and
    ''' an empty total.
    ''' </summary>
    Private Sub ExcelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelButton.Click
        If ProductOutDataGridView.Columns.Count <= 0 Then
            MsgBox("当前没有商品！")
            Exit Sub
        End If

        ProductListExcel()
    End Sub

    ''' <summary>
    ''' The print guard also checks columns only, and the user must confirm before printing.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        If ProductOutDataGridView.Columns.Count <= 0 Then
            MsgBox("当前没有出库的商品！")
            Exit Sub
        End If
        If MessageBox.Show("是否打印出库单？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            ProductListPrint()
        End If
    End Sub

    ''' <summary>
    ''' Computes profit and margin over every grid row, revoked rows included.
    ''' </summary>
    Private Sub CountProfitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountProfitButton.Click
        If ProductOutDataGridView.Columns.Count <= 0 Then
            MsgBox("当前没有要统计商品！")
            Exit Sub
        End If

        Dim ProductProfit As Double = 0
        Dim AllOutPrice As Double = 0
        Dim a As Integer = 0
        Dim b As Integer = 0
        b = ProductOutDataGridView.Rows.Count
        For a = 0 To b - 1
            ' Profit per row is (out price − in price) × quantity. Example: out 12, in 10,
            ' quantity 5 gives 10. The in-price is the product's current PriceIn from the join,
            ' not the price at the time of sale.
            ProductProfit = ProductProfit + (CDbl(ProductOutDataGridView.Rows(a).Cells("出库价").Value.ToString) - InNumFormat(ProductOutDataGridView.Rows(a).Cells("入库价").Value.ToString)) * CDbl(ProductOutDataGridView.Rows(a).Cells("出库数量").Value.ToString)
            AllOutPrice = AllOutPrice + CDbl(ProductOutDataGridView.Rows(a).Cells("出库价").Value.ToString) * CDbl(ProductOutDataGridView.Rows(a).Cells("出库数量").Value.ToString)
        Next
        ' Margin = profit / total out amount × 100. Example: 10 / 60 gives about 16.67%. If the
        ' total out amount is 0, the Double division gives NaN or Infinity instead of throwing.
        MsgBox("当前总利润为：" & ProductProfit.ToString("￥#,##0.00") & "元！" & ControlChars.Lf & "大写：" & CapitalRMB(ProductProfit) & ControlChars.Lf & "毛利率为：" & ProductProfit / AllOutPrice * 100 & "%" & ControlChars.Lf & "(注：利润仅供参考，利润计算方式：过去总出库金额-当前总入库金额)")
    End Sub

    ''' <summary>
    ''' Only valid rows can be edited. The current row's values go into the shared ProductAccess*
    ''' fields, which ProductOutMsgbox then works from.
    ''' </summary>
    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        If ProductOutDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        ' Rows with IsValid=0 are blocked; edited rows (2) can be edited again.
        If CInt(ProductOutDataGridView.CurrentRow.Cells("是否有效").Value.ToString) = 0 Then
            MsgBox("商品已无效（已悔单），无法辑编！")
            Exit Sub

        End If
        If MessageBox.Show("确定编辑？此举将影响库存数量！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            ' Setting the state to 2 happens before the dialog opens, since the modal dialog reads
            ' these shared values when it runs.
            ProductAccessState = 2
            ProductAccessName = ProductOutDataGridView.CurrentRow.Cells("产品名称").Value.ToString()
            ProductAccessPrice = CDbl(ProductOutDataGridView.CurrentRow.Cells("出库价").Value.ToString())
            ProductAccessNum = CDbl(ProductOutDataGridView.CurrentRow.Cells("出库数量").Value.ToString())
            ProductAccessIOID = CInt(ProductOutDataGridView.CurrentRow.Cells("产品出库ID").Value.ToString())
            ProductAccessID = CInt(ProductOutDataGridView.CurrentRow.Cells("产品ID").Value.ToString())
            ' The call is modal, so ProductCount below runs only after the dialog closes.
            My.Forms.ProductOutMsgbox.ShowDialog()
        End If
        ' Runs even when the user cancelled, which only recounts the current grid.
        ProductCount()
    End Sub

    ''' <summary>
    ''' Passes the current row's remark to ProductAccessDescribe through shared module fields, and
    ''' saves it only if the dialog signals acceptance.
    ''' </summary>
    Private Sub EditProductAccessDescribeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProductAccessDescribeButton.Click
        If ProductOutDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        If RoleCheck(UserLevel, "ProductOutManage") = False Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If
        Modcon.ProductAccessDescribe = ProductOutDataGridView.CurrentRow.Cells("备注").Value.ToString()
        ' Reset before the dialog opens, so a leftover True from an earlier edit cannot trigger a
        ' save.
        IsProductAccessDescribe = False
        My.Forms.ProductAccessDescribe.ShowDialog()

        ' Only True after the dialog sets it; the edited text is read back from
        ' Modcon.ProductAccessDescribe.
        If IsProductAccessDescribe = True Then
            Dim code_obj As New ClassData

            If code_obj.OpenDB() = True Then
                Dim StrSqlCode As String

                ' The database and the grid cell are both updated, so the grid shows the new
                ' remark without requerying.
                StrSqlCode = "Update ProductOut set MyDescribe='" & InStringFormat(Modcon.ProductAccessDescribe) & "' where ID=" & InNumFormat(CInt(ProductOutDataGridView.CurrentRow.Cells("产品出库ID").Value.ToString)) & ""
                code_obj.ExecuteCommand(StrSqlCode)

                ProductOutDataGridView.CurrentRow.Cells("备注").Value = Modcon.ProductAccessDescribe
                code_obj.CloseDB()
                ProductOutDataGridView.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only ASCII letters, digits and backspace pass; every other key is swallowed.
    ''' </summary>
    Private Sub ByBarcodeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByBarcodeTextBox.KeyPress


        e.Handled = True
        ' The key character is converted to a one-character string for the regex match. The
        ' Handled=True set above is always overwritten by one of these two branches.
        If Regex.IsMatch(e.KeyChar, "[A-Za-z0-9]") Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
