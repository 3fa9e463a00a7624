Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Public Class ProductInManage

    ''' <summary>
    ''' Obj serves the class, supplier and creator lookups in Load. Each block opens and closes it
    ''' around its own query. It stays open through every recursive LoadClassComboBox call.
    ''' </summary>
    Dim Obj As New ClassData
    ''' <summary>
    ''' Obj2 is used only for the receipt-list query at the start of Load.
    ''' </summary>
    Dim Obj2 As New ClassData
    ''' <summary>
    ''' ProductListPrint copies these settings onto the print document only when they are not
    ''' Nothing. Its margins and paper size are overwritten right after either way.
    ''' </summary>
    Private storedPageSettings As PageSettings
    ''' <summary>
    ''' Load fills four combo boxes, each inside its own OpenDB/CloseDB pair, so a failed connection
    ''' leaves only that box empty. It then enables the stock-changing buttons by role.
    ''' </summary>
    Private Sub ProductInManage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sender.ImeMode = System.Windows.Forms.ImeMode.OnHalf '设置输入法为半角
        ' The date filter starts switched on, so the first Show is limited to the two pickers'
        ' range.
        ByDateCheckBox.Checked = True
        ' Turning off the new-row placeholder matters because ProductCount, the revoke loop and
        ' both exports walk Rows.Count. A placeholder row would be counted, and its empty cells
        ' would break the .Value.ToString conversions.
        ProductInDataGridView.AllowUserToAddRows = False
        Dim MyDataSet As DataSet
        Dim MyDataRow As DataRow
        Dim MyDataRow2 As DataRow
        Dim MyDataRow3 As DataRow

        ListComboBox.Items.Clear()
        If Obj2.OpenDB() Then
            ' Receipts are listed newest first by ID.
            MyDataSet = Obj2.GetDataSet("select ID,RecordTime from ProductInList order by ID Desc", "ProductInList")
            For Each MyDataRow In MyDataSet.Tables("ProductInList").Rows
                ' Each entry keeps the receipt ID as its value; ShowButton uses that value as the
                ' ProductInListID filter. The text is "I-", the year of RecordTime, the ID passed
                ' through PLIDStringFormat with 8, and the full record time in brackets.
                ListComboBox.Items.Add(New item(MyDataRow.Item("ID").ToString, "I-" & CDate(MyDataRow.Item("RecordTime").ToString).Year & "-" & PLIDStringFormat(CStr(MyDataRow.Item("ID")), 8) & " (" & CDate(MyDataRow.Item("RecordTime").ToString) & ")"))
            Next
            Obj2.CloseDB()
        End If

        ClassComboBox.Items.Clear()
        If Obj.OpenDB() Then
            ' The walk starts from top-level classes (ParentID=0). LoadClassComboBox queries
            ' through Obj on every level, so CloseDB must come only after it returns.
            Call LoadClassComboBox("select * from ProductClass where ParentID=0")
            Obj.CloseDB()
        End If

        SupplierComboBox.Items.Clear()
        If Obj.OpenDB() Then
            ' This is an inner join on ClassID, so a supplier with no matching SupplierClass row
            ' is left out of the list.
            MyDataSet = Obj.GetDataSet("select A.ID as 供应商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.Telephone as 电话,A.ContactName as 联系人,A.Address as 地址 from SupplierMain A,SupplierClass B Where A.ClassID=B.ClassID ", "Supplier")
            For Each MyDataRow2 In MyDataSet.Tables("Supplier").Rows
                ' Entries read "name-contact(class)" and carry the supplier ID as their value.
                SupplierComboBox.Items.Add(New item(MyDataRow2.Item("供应商ID").ToString, MyDataRow2.Item("名称").ToString & "-" & MyDataRow2.Item("联系人").ToString & "(" & MyDataRow2.Item("类别").ToString & ")"))
            Next
            Obj.CloseDB()
        End If

        CreatorComboBox.Items.Clear()
        If Obj.OpenDB() Then
            ' Ordering by user class keeps operators of the same class next to each other in the
            ' list.
            MyDataSet = Obj.GetDataSet("select A.ID as 用户ID,A.UserName as 用户名,A.MyName as 名称,B.ClassName as 类别 from UserMain A,UserClass B Where A.ClassID=B.ClassID order by A.ClassID", "Creator")
            For Each MyDataRow3 In MyDataSet.Tables("Creator").Rows
                CreatorComboBox.Items.Add(New item(MyDataRow3.Item("用户ID").ToString, MyDataRow3.Item("用户名").ToString & "-" & MyDataRow3.Item("名称").ToString & "(" & MyDataRow3.Item("类别").ToString & ")"))
            Next
            Obj.CloseDB()
        End If

        ' One role check decides all three buttons. Their handlers check the role again, because
        ' this enabling happens only once, at load.
        RevokeButton.Enabled = ModFunction.RoleCheck(UserLevel, "ProductInManage")
        SelectRevokeButton.Enabled = ModFunction.RoleCheck(UserLevel, "ProductInManage")
        EditProductAccessDescribeButton.Enabled = ModFunction.RoleCheck(UserLevel, "ProductInManage")

        Me.Text = "商品入库管理-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub
    ''' <summary>
    ''' LoadClassComboBox adds classes depth-first as a tree drawn with box characters. HeadStr
    ''' carries the prefix built up by the ancestors. Obj must already be open.
    ''' </summary>
    Private Sub LoadClassComboBox(ByVal StrSql As String, Optional ByVal HeadStr As String = Nothing)
        Dim T_HeadStr As String = HeadStr
        Dim Table As DataTable
        Table = Obj.GetDataSetNoName(StrSql).Tables(0)
        ' A class with no children returns here, which ends that branch of the recursion.
        If Table.Rows.Count = 0 Then Exit Sub
        For i As Integer = 0 To Table.Rows.Count - 1
            Dim T_Str As String
            ' For example, siblings A and B are shown as "┣A" and "┗B". A's children get the
            ' prefix "┃", so they stay under a continuing line. B's children get two spaces,
            ' because nothing follows B at that level.
            If i = Table.Rows.Count - 1 Then
                T_Str = "┗"
                T_HeadStr = HeadStr & "  "
            Else
                T_Str = "┣"
                T_HeadStr = HeadStr & "┃"
            End If
            ClassComboBox.Items.Add(New item(Table.Rows(i).Item("ClassID").ToString, HeadStr & T_Str & Table.Rows(i).Item("ClassName").ToString))
            ' Each added class is queried again for its children, so every class costs one query,
            ' leaves included.
            Call LoadClassComboBox("select * from ProductClass where ParentID=" & InNumFormat(Val(Table.Rows(i).Item("ClassID").ToString)), T_HeadStr)
        Next
    End Sub

    Private Sub ByDateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles ByDateTimePicker1.ValueChanged


    End Sub
    '显示商品列表信息
    Private Sub ShowButton_Click(sender As Object, e As EventArgs) Handles ShowButton.Click
        ' Left joins keep a receipt line even when its product, class, list, creator or supplier
        ' row is missing; those columns are then empty. The fixed "A.ID>0" lets every filter below
        ' start with "And". The Chinese aliases are the column names that all other methods use to
        ' read cells, so renaming one breaks them.
        Dim sql As String = "select distinct A.ID as 产品入库ID,A.ProductID as 产品ID,B.Barcode as 条形码,B.MyName as 产品名称,B.ClassID as 类别ID,B.Brand as 产品品牌,B.Model as 产品型号,B.Standard as 产品规格,B.PriceIn as 默认入库价,C.ClassName as 类别名称,A.InPrice as 入库价,A.InNum as 入库数量,B.Unit as 单位,A.InPrice*A.InNum as 小计,A.ProductInListID as 入库单号,A.RecordTime as 入库日期,E.UserName as 操作员,E.MyName as 操作员姓名,G.ClassName as 操作员类别,F.MyName as 供应商,F.ContactName as 供应商联系人,H.ClassName as 供应商类别,A.IsValid as 是否有效,B.MyDescribe as 产品描述,A.MyDescribe as 备注 from (ProductIn A Left join (ProductMain B left join ProductClass C On B.ClassID=C.ClassID) On A.ProductID=B.ID) Left join ((ProductInList D Left join (UserMain E Left Join UserClass G On E.ClassID=G.ClassID) On D.CreatorID=E.ID) Left join (SupplierMain F Left Join SupplierClass H On F.ClassID=H.ClassID) On D.SupplierId=F.ID) On A.ProductInListID=D.ID where A.ID>0 "
        If IsValidCheckBox.Checked = False Then
            ' With the box unchecked, only lines with nonzero IsValid are shown: untouched lines
            ' and edited ones (2). Revoked lines (0) are hidden.
            sql = sql & " And A.IsValid<>0"
        End If
        If ByDateCheckBox.Checked Then
            ' SoftVersion chooses between quote-delimited and #-delimited date literals. Both
            ' bounds widen to whole days: picking the same day twice covers 00:00:00 to 23:59:59
            ' of that day.
            If SoftVersion Then
                sql = sql & " And A.RecordTime Between '" & ByDateTimePicker1.Value.ToString("yyyy-MM-dd '00:00:00'") & "' and '" & ByDateTimePicker2.Value.ToString("yyyy-MM-dd '23:59:59'") & "'"
            Else
                sql = sql & " And A.RecordTime Between #" & ByDateTimePicker1.Value.ToString("yyyy-MM-dd '00:00:00'") & "# and #" & ByDateTimePicker2.Value.ToString("yyyy-MM-dd '23:59:59'") & "#"
            End If
        End If
        If ByListCheckBox.Checked Then
            If ListComboBox.SelectedIndex = -1 Then
                ' A checked filter with nothing selected still adds a condition on ID 0 instead of
                ' dropping the filter.
                sql = sql & " And A.ProductInListID= 0 "
            Else
                Dim objitem As item = TryCast(ListComboBox.Items(ListComboBox.SelectedIndex), item)
                If objitem IsNot Nothing Then
                    sql = sql & " And A.ProductInListID=" & InNumFormat(CInt(objitem.value)) & ""
                End If
            End If
        End If
        If ByProductClassCheckBox.Checked Then
            If ClassComboBox.SelectedIndex = -1 Then
                sql = sql & " And B.ClassID= 0 "
            Else
                Dim objitem As item = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
                If objitem IsNot Nothing Then
                    sql = sql & " And B.ClassID= " & CInt(objitem.value) & " "
                End If
            End If
        End If
        If ByCreatorCheckBox.Checked Then
            If CreatorComboBox.SelectedIndex = -1 Then
                sql = sql & " And D.CreatorID= 0 "
            Else
                Dim objitem As item = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
                If objitem IsNot Nothing Then
                    sql = sql & " And D.CreatorID= " & CInt(objitem.value) & " "
                End If
            End If
        End If
        If BySupplierCheckBox.Checked Then
            If SupplierComboBox.SelectedIndex = -1 Then
                sql = sql & " And D.SupplierID= 0 "
            Else
                Dim objitem As item = TryCast(SupplierComboBox.Items(SupplierComboBox.SelectedIndex), item)
                If objitem IsNot Nothing Then
                    sql = sql & " And D.SupplierID= " & CInt(objitem.value) & " "
                End If
            End If
        End If
        If ByProductIDCheckBox.Checked Then
            ' An empty product ID becomes a condition on ProductID=0 rather than disabling the
            ' filter.
            If ByProductIDTextBox.Text.Trim = "" Or ByProductIDTextBox.Text.Trim = Nothing Then
                sql = sql & " And A.ProductID=0"
            Else
                sql = sql & " And A.ProductID=" & InNumFormat(ByProductIDTextBox.Text.Trim) & ""
            End If
        End If
        If ByBarcodeCheckBox.Checked Then
            sql = sql & " And B.Barcode='" & InStringFormat(ByBarcodeTextBox.Text.Trim) & "'"
        End If
        If ByProductNameCheckBox.Checked Then
            Dim BySql As String
            Dim sqlarray() As String
            Dim CountNum As Integer = 0
            BySql = ""
            ' Every space-separated word must appear in at least one of five text columns. For
            ' example, "red pen" adds two And clauses, each an Or over name, brand, model and both
            ' descriptions. A double space yields an empty word, whose pattern '%%' matches any
            ' non-null value.
            sqlarray = Split(ByProductNameTextBox.Text.Trim, " ")
            For CountNum = 0 To UBound(sqlarray)
                BySql = BySql & " And (B.MyName like '%" & CommonReplace(sqlarray(CountNum)) & "%' or B.Brand like '%" & CommonReplace(sqlarray(CountNum)) & "%' or B.Model like '%" & CommonReplace(sqlarray(CountNum)) & "%'  or B.MyDescribe like '%" & CommonReplace(sqlarray(CountNum)) & "%' or A.MyDescribe like '%" & CommonReplace(sqlarray(CountNum)) & "%')"
            Next
            sql = sql & BySql
        End If
        ' A separate ClassData instance runs the search, independent of the form-level Obj and
        ' Obj2.
        Dim ZObj As New ClassData
        Dim TDataSet As DataSet
        If ZObj.OpenDB() Then
            TDataSet = ZObj.GetDataSet(sql, "ProductIn")
            ' The grid binds to the table's DefaultView. ProductCount runs after the If, so it
            ' totals whatever the grid shows, including old rows if OpenDB failed.
            ProductInDataGridView.DataSource = TDataSet.Tables("ProductIn").DefaultView
            ZObj.CloseDB()
        End If
        Call ProductCount()
    End Sub
    '合计数量与价格
    Sub ProductCount()
        Dim NumCountNum As Double = 0
        Dim PriceCountNum As Double = 0
        Dim IDNum As Integer = 0
        Dim Num As Integer = 0
        ' Every grid row counts, including revoked ones when IsValidCheckBox shows them.
        Num = ProductInDataGridView.Rows.Count
        For IDNum = 0 To Num - 1
            PriceCountNum = PriceCountNum + CDbl(ProductInDataGridView.Rows(IDNum).Cells("入库价").Value.ToString) * CDbl(ProductInDataGridView.Rows(IDNum).Cells("入库数量").Value.ToString)
            NumCountNum = NumCountNum + CDbl(ProductInDataGridView.Rows(IDNum).Cells("入库数量").Value.ToString)
            ' Recomputing the subtotal here keeps 小计 in step after SelectEdit or a revoke changes
            ' the price or quantity cells.
            ProductInDataGridView.Rows(IDNum).Cells("小计").Value = CDbl(ProductInDataGridView.Rows(IDNum).Cells("入库价").Value.ToString) * CDbl(ProductInDataGridView.Rows(IDNum).Cells("入库数量").Value.ToString)
        Next
        ' For example, rows of 3 × 10.00 and 5 × 2.00 give "共 2 种 8 件 总价格为 ￥40.00 元" plus
        ' CapitalRMB's text. 种 is the row count, even when two rows hold the same product.
        ProductCountLabel.Text = "共 " & Num & " 种  " & NumCountNum & " 件    总价格为 " & PriceCountNum.ToString("￥#,##0.00") & " 元  大写：" & CapitalRMB(PriceCountNum)
    End Sub
    '产品ID文本框KEYPRESS，只能输入数字
    Private Sub ByProductIDTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ByProductIDTextBox.KeyPress
        ' Chr(8) is Backspace, kept so that digits can still be deleted.
        If Char.IsDigit(e.KeyChar) Or (e.KeyChar = Chr(8)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    '全部撤销入库
    Private Sub RevokeButton_Click(sender As Object, e As EventArgs) Handles RevokeButton.Click
        ' The role is checked again because the button's enabled state is set only in Load.
        If (RoleCheck(UserLevel, "ProductInManage") = False) Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If
        If (MessageBox.Show("确定撤销当前入库商品？！该操作将还原当前商品库存数据！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel) Then
            Exit Sub
        End If
        Dim Obj As New ClassData
        If Obj.OpenDB() Then
            Dim sql As String
            Dim id As Integer   '行号
            Dim rows As Integer '总行数
            Dim cols As Integer
            cols = ProductInDataGridView.Columns.Count
            rows = ProductInDataGridView.Rows.Count
            If rows <= 0 Then
                MsgBox("当前没有要处理的商品！")
                Obj.CloseDB()
                Exit Sub
            End If
            Dim CountNum As Double = 0
            Dim CountCount As Double = 0
            Dim CountPrice As Double = 0
            For id = 0 To rows - 1
                ' CInt feeds a Boolean test, so any nonzero value, 1 or edited 2, is revoked. Rows
                ' already at 0 are skipped, so a second click does not lower stock twice.
                If CInt(ProductInDataGridView.Rows(id).Cells("是否有效").Value.ToString) Then
                    sql = "Update ProductIn set IsValid=0 where ID=" & InNumFormat(CInt(ProductInDataGridView.Rows(id).Cells("产品入库ID").Value.ToString)) & ""
                    Obj.ExecuteCommand(sql)
                    ' Stock is lowered by the line's quantity. For example, StoreNum 50 with a
                    ' line of 8 becomes 42.
                    sql = "update ProductMain set StoreNum=StoreNum-" & InNumFormat(CDbl(ProductInDataGridView.Rows(id).Cells("入库数量").Value.ToString)) & " where ID=" & InNumFormat(CInt(ProductInDataGridView.Rows(id).Cells("产品ID").Value.ToString)) & ""
                    Obj.ExecuteCommand(sql)
                    ' The grid cell is set to 0 right away, so later clicks and ProductCount see
                    ' the revoke without a reload.
                    ProductInDataGridView.Rows(id).Cells("是否有效").Value = 0
                    CountNum = CountNum + 1
                    CountCount = CountCount + CDbl(ProductInDataGridView.Rows(id).Cells("入库数量").Value.ToString)
                    CountPrice = CountPrice + CDbl(ProductInDataGridView.Rows(id).Cells("入库价").Value.ToString) * CDbl(ProductInDataGridView.Rows(id).Cells("入库数量").Value.ToString)
                End If
            Next
            ' The totals cover only the rows revoked by this click, not the whole grid.
            MsgBox("操作成功!" & Chr(10) & "共撤销" & CountNum & "种 " & CountCount & "件 总价格： " & CountPrice.ToString("￥#,##0.00") & " 元  " & Chr(10) & "大写：" & CapitalRMB(CountPrice))
            Obj.CloseDB()
            ProductInDataGridView.Refresh()
        End If
        ' This sits outside the If, so the label is recounted even when OpenDB failed.
        Call ProductCount()
    End Sub
    '撤销入库 ————单选
    Private Sub SelectRevokeButton_Click(sender As Object, e As EventArgs) Handles SelectRevokeButton.Click
        If ProductInDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        If (RoleCheck(UserLevel, "ProductInManage") = False) Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If
        If (MessageBox.Show("确定撤销当前入库商品？！该操作将还原当前商品库存数据！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel) Then
            Exit Sub
        End If
        Dim Obj As New ClassData
        If Obj.OpenDB() Then
            Dim sql As String
            Dim rows As Integer '总行数
            Dim cols As Integer
            cols = ProductInDataGridView.Columns.Count
            rows = ProductInDataGridView.Rows.Count
            If rows <= 0 Then
                MsgBox("当前没有要处理的商品！")
                Exit Sub
            End If
            Dim CountNum As Double = 0
            Dim CountCount As Double = 0
            Dim CountPrice As Double = 0
            ' Only the row holding the grid's current cell is revoked, by the same rule as the
            ' full revoke.
            If CInt(ProductInDataGridView.CurrentRow.Cells("是否有效").Value.ToString) Then
                sql = "Update ProductIn set IsValid=0 where ID=" & InNumFormat(CInt(ProductInDataGridView.CurrentRow.Cells("产品入库ID").Value.ToString)) & ""
                Obj.ExecuteCommand(sql)
                sql = "update ProductMain set StoreNum=StoreNum-" & InNumFormat(CDbl(ProductInDataGridView.CurrentRow.Cells("入库数量").Value.ToString)) & " where ID=" & InNumFormat(CInt(ProductInDataGridView.CurrentRow.Cells("产品ID").Value.ToString)) & ""
                Obj.ExecuteCommand(sql)
                ProductInDataGridView.CurrentRow.Cells("是否有效").Value = 0
                CountNum = CountNum + 1
                CountCount = CountCount + CDbl(ProductInDataGridView.CurrentRow.Cells("入库数量").Value.ToString)
                CountPrice = CountPrice + CDbl(ProductInDataGridView.CurrentRow.Cells("入库价").Value.ToString) * CDbl(ProductInDataGridView.CurrentRow.Cells("入库数量").Value.ToString)
            End If
            MsgBox("操作成功!" & Chr(10) & "共撤销" & CountNum & "种 " & CountCount & "件 总价格： " & CountPrice.ToString("￥#,##0.00") & " 元  " & Chr(10) & "大写：" & CapitalRMB(CountPrice))
            Obj.CloseDB()
            ProductInDataGridView.Refresh()
        End If
        Call ProductCount()
    End Sub
    '编辑当前选中的入库 ————单选
    Sub SelectEdit()
        If ProductInDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        If (RoleCheck(UserLevel, "ProductInManage") = False) Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If
        Dim Obj As New ClassData
        If Obj.OpenDB() Then
            Dim sql As String
            Dim rows As Integer '总行数
            Dim cols As Integer
            cols = ProductInDataGridView.Columns.Count
            rows = ProductInDataGridView.Rows.Count
            If rows <= 0 Then
                MsgBox("当前没有要处理的商品！")
                Exit Sub
            End If
            If CInt(ProductInDataGridView.CurrentRow.Cells("是否有效").Value.ToString) Then
                ' Stock is adjusted by the difference in one statement. For example, an old
                ' quantity of 10 and a new one of 7 give StoreNum-10+7, a net drop of 3. This must
                ' run before the 入库数量 cell is replaced below, or the old quantity is lost.
                sql = "update ProductMain set StoreNum=StoreNum-" & InNumFormat(CDbl(ProductInDataGridView.CurrentRow.Cells("入库数量").Value.ToString)) & "+" & InNumFormat(CStr(ProductAccessNum)) & " where ID=" & InNumFormat(CInt(ProductInDataGridView.CurrentRow.Cells("产品ID").Value.ToString)) & ""
                Obj.ExecuteCommand(sql)
                ' IsValid 2 marks the line as edited. It still counts as valid for filtering,
                ' revoking and further edits.
                sql = "Update ProductIn set IsValid=2,InPrice=" & InNumFormat(CStr(ProductAccessPrice)) & ",InNum=" & InNumFormat(CStr(ProductAccessNum)) & " where ID=" & InNumFormat(CInt(ProductInDataGridView.CurrentRow.Cells("产品入库ID").Value.ToString)) & ""
                Obj.ExecuteCommand(sql)
                ' The grid cells are updated to match the database, so ProductCount recomputes 小计
                ' from the new values.
                ProductInDataGridView.CurrentRow.Cells("是否有效").Value = 2
                ProductInDataGridView.CurrentRow.Cells("入库价").Value = ProductAccessPrice
                ProductInDataGridView.CurrentRow.Cells("入库数量").Value = ProductAccessNum
            End If
            Obj.CloseDB()
            ProductInDataGridView.Refresh()
        End If
    End Sub
    '商品列表导出到EXCEL包含样式
    Sub ProductListExcel()
        Dim i As Integer
        Dim j As Integer
        Dim m_Xls As Object = CreateObject("Excel.Application")
        ' For example, three grid rows give the title in row 1, headers in row 2, data in rows 3–5
        ' and the footer in row 6.
        m_Xls.visible = True
        '找出有效列行数
        Dim cols As Integer ' 有效列数
        Dim rows As Integer ' 有效行数
        Dim nowrow As Integer ' 当前需要写数据的行
        Dim ListID As String
        Dim TitleString As String
        cols = ProductInDataGridView.Columns.Count
        rows = ProductInDataGridView.Rows.Count
        nowrow = 1
        j = 0
        Dim wb As Object
        wb = m_Xls.Workbooks.Add
        wb.Application.ActiveWindow.Caption = Modcon.CompanyName & "入库单" & Now.ToString("yyyyMMdd")
        Dim ws As Object
        ws = wb.Worksheets("sheet1")

        With ws
            ' The range is selected first because the alignment and merge settings below are
            ' applied to m_Xls.Selection, not to the range itself.
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Select()
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Font.Name = "黑体"
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Font.Bold = True
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Borders.LineStyle = 1
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).RowHeight = 80
        End With
        With m_Xls.Selection
            .HorizontalAlignment = -4108       '水平对齐方式
            .VerticalAlignment = -4108       '垂直对齐方式
            .WrapText = False             '自动换行
            .Orientation = 0                  '文字方向
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = -5002
            .MergeCells = True
        End With

        ' The list number and supplier fields are blank templates to be filled in by hand. They
        ' are not taken from the selected receipt.
        ListID = "I-" & Now.ToString("yyyy") & "-________"
        TitleString = Chr(10) & Modcon.CompanyName & "入库单" & Chr(10)
        TitleString = TitleString & "单号：" & ListID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & Chr(10)
        TitleString = TitleString & "供应商：_____ 联系人：_____ 客户电话：_____ 地址：__________" & Chr(10)
        ' The title is written to cell (1,1), which is the merged cell of the first row.
        m_Xls.Cells(nowrow, 1) = TitleString
        nowrow = nowrow + 1
        For j = 0 To cols - 1
            m_Xls.Cells(nowrow, j + 1) = ProductInDataGridView.Columns.Item(j).HeaderText
        Next
        With ws
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Font.Name = "黑体"
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Font.Bold = True
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Borders.LineStyle = 1
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).ColumnWidth = 12
        End With

        For i = 0 To rows - 1
            nowrow = nowrow + 1
            j = 0
            For j = 0 To cols - 1
                ' Values are written as text from each cell's ToString, in grid column order, so
                ' the columns line up with the headers above.
                m_Xls.Cells(nowrow, j + 1) = ProductInDataGridView.Rows(i).Cells(j).Value.ToString
            Next
            ws.Range(ws.Cells(nowrow, 1), ws.Cells(nowrow, cols)).Borders.LineStyle = 1
        Next
        ' nowrow now points one past the last data row, where the merged footer goes.
        nowrow = nowrow + 1
        With ws
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Select()
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Font.Name = "黑体"
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Font.Bold = True
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).Borders.LineStyle = 1
            .Range(.Cells(nowrow, 1), .Cells(nowrow, cols)).RowHeight = 120
        End With
        With m_Xls.Selection
            .HorizontalAlignment = -4108       '水平对齐方式
            .VerticalAlignment = -4108       '垂直对齐方式
            .WrapText = False             '自动换行
            .Orientation = 0                  '文字方向
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = -5002
            .MergeCells = True
        End With
        ' The label is refreshed here so the footer carries totals for the current grid.
        Call ProductCount()
        ' The footer combines the totals label, the copy legend, the operator's name and company
        ' details from module values, and the formatted Describe text.
        m_Xls.Cells(nowrow, 1) = ProductCountLabel.Text & Chr(10) & "白单(存根)          红单(客户)          黄单(回单)" & Chr(10) & "打单员：" & UserName & " 业务员：" & "_____" & " 仓管员：" & "_____" & " 检货员：" & "_____" & " (收/发)货员：" & "_____" & Chr(10) & "  电话：" & Telephone & "  传真：" & Facsimile & " 地址：" & Address & Chr(10) & CompanyDescribeFormat(Describe)
        With ws.PageSetup
        End With
        m_Xls.Visible = True
    End Sub
    '单号中的入库单打印
    Sub ProductListPrint()
        Dim ListID As String = "I-" & Now.ToString("yyyy") & "-________"
        Dim TitleString As String = Modcon.CompanyName & "入库单"
        Dim TitleStringRows As Integer = 2
        Dim LeftString_Head As String = ""
        Dim LeftString_HeadRows As Integer = 0
        Dim PrintType As Integer = 2
        Dim LeftString As String = "    单号：" & ListID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & Chr(10)
        LeftString = LeftString & "    供应商：________ 联系人：_____ 客户电话：________ 地址：_____________________ " & Chr(10)
        Dim LeftStringRows As Integer = 2
        Dim LeftStringRowSpace As Integer = 0
        Dim LeftString_Foot As String = ""
        Dim LeftString_FootRows As Integer = 0
        Dim LeftString_FootRowSpace As Integer = 0
        Dim RightString_Head As String = ""
        Dim RightString_HeadRows As Integer = 0
        Dim RightString_HeadRowSpace As Integer = 0
        Dim RightString As String
        Dim RightStringRows As Integer
        Dim RightStringRowSpace As Integer
        Dim RightString_Foot As String = ""
        Dim RightString_FootRows As Integer = 0
        Dim RightString_FootRowSpace As Integer = 0

        ' ProductCount is called first so that RightString gets current totals.
        ProductCount()

        RightString = "       " & ProductCountLabel.Text
        RightStringRows = 2
        RightStringRowSpace = 0

        LeftString_Foot = Chr(10) & "白单(存根)          红单(客户)          黄单(回单)" & Chr(10) & "打单员：" & UserName & " 业务员：________ 仓管员：________ 检货员：________ (收/发)货员：________"
        LeftString_Foot = LeftString_Foot & Chr(10) & "电话：" & Telephone & "  传真：" & Facsimile & " 地址：" & Address & Chr(10)
        LeftString_FootRows = 4
        LeftString_FootRowSpace = 0
        Try
            Dim MyStringPrintDocument As StringPrintDocument
            MyStringPrintDocument = New StringPrintDocument _
            (TitleString, TitleStringRows, LeftString, LeftStringRows, RightString, RightString_HeadRows, RightString_Foot, RightString_FootRows, LeftString_Foot, LeftString_FootRows, LeftString_Head, LeftString_HeadRows, ProductInDataGridView, PrintType, ListID)
            If storedPageSettings IsNot Nothing Then _
                MyStringPrintDocument.DefaultPageSettings = storedPageSettings

            ' All four margins are zero, replacing whatever default or stored settings gave.
            Dim Margins As New System.Drawing.Printing.Margins
            Margins.Left = 0
            Margins.Right = 0
            Margins.Top = 0
            Margins.Bottom = 0
            MyStringPrintDocument.DefaultPageSettings.Margins = Margins
            ' The height adds 25 per grid row and per text row, plus 25 per started 80-character
            ' block of Describe. For example, 10 rows + 2 + 2 + 0 + 4 = 18 × 25 = 450, and a
            ' 100-character Describe adds 50, giving 500.
            Dim MyPageHeight As Integer = ProductInDataGridView.Rows.Count * 25 + TitleStringRows * 25 + LeftStringRows * 25 + RightString_HeadRows * 25 + LeftString_FootRows * 25 + Math.Ceiling(StrLen(Describe) / 80) * 25
            ' The height is rounded up to a whole multiple of 575. The 500 above becomes 575, and
            ' 600 would become 1150.
            MyPageHeight = Math.Ceiling(MyPageHeight / (595 - 20)) * (595 - 20) '计算垂直的高度
            ' The custom paper is 900 wide with the rounded height.
            Dim paperSize As New System.Drawing.Printing.PaperSize("自定义纸张大小", 900, MyPageHeight)
            MyStringPrintDocument.DefaultPageSettings.PaperSize = paperSize
            Dim dlg As New PrintDialog
            dlg.Document = MyStringPrintDocument
            Dim result As DialogResult

            result = dlg.ShowDialog
            If (result = DialogResult.OK) Then
                MyStringPrintDocument.Print()
            End If
        Catch ex As Exception
            MsgBox("打印错误，打印失败！请联系相关技术人员。", MsgBoxStyle.Critical, "错误")
        End Try
    End Sub
    '导出EXCEL
    Private Sub ExcelButton_Click(sender As Object, e As EventArgs) Handles ExcelButton.Click
        ' Export is refused on an empty grid, so ProductListExcel always has at least one row.
        If ProductInDataGridView.Rows.Count <= 0 Then
            MsgBox("当前没有商品！")
            Exit Sub
        End If
        Call ProductListExcel()
    End Sub
    '打印
    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        If ProductInDataGridView.Rows.Count <= 0 Then
            MsgBox("当前没有入库的商品！")
            Exit Sub
        End If
        ' Printing goes ahead only when the user confirms with OK.
        If (MessageBox.Show("是否打印入库单？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK) Then
            Call ProductListPrint()
        End If
    End Sub
    '辑编单个商品
    Private Sub EditButton_Click(sender As Object, e As EventArgs) Handles EditButton.Click
        If ProductInDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        ' Revoked lines (0) cannot be edited. Edited lines (2) can be edited again.
        If CInt(ProductInDataGridView.CurrentRow.Cells("是否有效").Value.ToString) = 0 Then
            MsgBox("商品已无效（已悔单），无法辑编！")
            Exit Sub
        End If
        ' The current row's values are stored in module variables before the modal ProductInMsgbox
        ' opens. ProductCount runs after it closes, and also when the user cancels.
        If (MessageBox.Show("确定编辑？此举将影响库存数量！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK) Then
            ProductAccessState = 2
            ProductAccessName = ProductInDataGridView.CurrentRow.Cells("产品名称").Value.ToString
            ProductAccessPrice = CDbl(ProductInDataGridView.CurrentRow.Cells("入库价").Value.ToString)
            ProductAccessNum = CDbl(ProductInDataGridView.CurrentRow.Cells("入库数量").Value.ToString)
            ProductAccessIOID = CInt(ProductInDataGridView.CurrentRow.Cells("产品入库ID").Value.ToString)
            ProductAccessID = CInt(ProductInDataGridView.CurrentRow.Cells("产品ID").Value.ToString)
            My.Forms.ProductInMsgbox.ShowDialog()
        End If
        Call ProductCount()
    End Sub
    '修改入库商品备注
    Private Sub EditProductAccessDescribeButton_Click(sender As Object, e As EventArgs) Handles EditProductAccessDescribeButton.Click
        If ProductInDataGridView.RowCount <= 0 Then
            MsgBox("未选中商品！")
            Exit Sub
        End If
        If (RoleCheck(UserLevel, "ProductInManage") = False) Then
            MsgBox("对不起，权限不足！")
            Exit Sub
        End If
        ' The current note is passed through a module variable that the ProductAccessDescribe form
        ' reads and writes.
        Modcon.ProductAccessDescribe = ProductInDataGridView.CurrentRow.Cells("备注").Value.ToString
        ' The flag is reset before the dialog, so a True left over from an earlier edit cannot
        ' trigger a write. Only a True set during this dialog saves the note.
        IsProductAccessDescribe = False
        My.Forms.ProductAccessDescribe.ShowDialog()
        If IsProductAccessDescribe Then
            Dim Obj As New ClassData
            If Obj.OpenDB() Then
                Dim sql As String
                sql = "Update ProductIn set MyDescribe='" & CommonReplace(Modcon.ProductAccessDescribe) & "' where ID=" & InNumFormat(CInt(ProductInDataGridView.CurrentRow.Cells("产品入库ID").Value.ToString)) & ""
                Obj.ExecuteCommand(sql)
                ' The grid cell gets the text as typed. The stored copy goes through CommonReplace
                ' first.
                ProductInDataGridView.CurrentRow.Cells("备注").Value = Modcon.ProductAccessDescribe
                Obj.CloseDB()
                ProductInDataGridView.Refresh()
            End If
        End If
    End Sub
    '输入商品 仅限数字和英文字母
    Private Sub ByBarcodeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ByBarcodeTextBox.KeyPress
        ' Each typed character is tested alone against the regex. Only ASCII letters, digits and
        ' Backspace get through.
        e.Handled = True
        If System.Text.RegularExpressions.Regex.IsMatch(e.KeyChar, "[A-Za-z0-9]") Or (e.KeyChar = Chr(8)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
