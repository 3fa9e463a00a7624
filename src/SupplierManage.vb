' A maintenance form for suppliers, which reads and writes the SupplierMain and SupplierClass
' tables through ClassData. The class hierarchy is loaded recursively, into a tree for filtering
' the grid and into an indented combo box for picking a supplier's class. Clicking a grid row
' copies that supplier into the edit boxes. Add or Change then sets buttonMode and enables Submit,
' which builds an INSERT or UPDATE from the boxes. The grid can be counted or exported row by row
' to a new Excel workbook.
Imports System.Data.OleDb
Public Class SupplierManage

    ''' <summary>
    ''' Shared by the tree, combo and grid-click loaders, which open and close it around each load;
    ''' several handlers declare their own local obj, which hides this field.
    ''' </summary>
    Dim obj As New ClassData
    ''' <summary>
    ''' Holds "Add", "Change", "Delete" or Nothing; Submit acts only on the first two and reports
    ''' any other value as no operation chosen.
    ''' </summary>
    Dim buttonMode As String = Nothing

    Private Sub SupplierManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sender.ImeMode = ImeMode.OnHalf    '汉字
        ClassTreeView.Nodes.Clear()
        Call ShowClassList()
        ' Without the blank new-row placeholder, Rows.Count equals the number of suppliers, which
        ' the count button and the Excel export both rely on.
        SupplierDataGridView.AllowUserToAddRows = False    '去多余行

        '判断浏览权限
        ExcelButton.Enabled = RoleCheck(UserLevel, "SupplierManage")

        Me.Text = "供就商管理-" + Modcon.CompanyName + "-" + Modcon.SoftInfo
    End Sub
    '显示分类
    Public Sub ShowClassList()
        ' The tree is filled only when the connection opens; otherwise it stays empty.
        If obj.OpenDB() = True Then
            LoadClassTreeView("select * from SupplierClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
    End Sub
    '加载树型分类目录
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        ' Recursive depth-first build: each row of the query becomes a node, and its ClassID is
        ' used at once to query and attach that class's children before the next sibling is read.
        Dim i As Integer
        Dim subTable As DataTable      '子结点
        Dim subNode As New TreeNode    '临时结点

        subTable = obj.GetDataSetNoName(StrSql).Tables(0)   '用户表
        ' A class with no children ends the recursion here.
        If subTable.Rows.Count = 0 Then Return
        For i = 0 To subTable.Rows.Count - 1
            ' A Nothing parent means the rows are top-level (ParentID=0) and go straight into the
            ' tree's root collection.
            If TTnode Is Nothing Then
                subNode = ClassTreeView.Nodes.Add(subTable.Rows(i).Item("ClassName").ToString())
                ' The ClassID stored in Tag is what the AfterSelect handler reads to filter the
                ' grid.
                subNode.Tag = subTable.Rows(i).Item("ClassID").ToString()
                Call LoadClassTreeView("select * from SupplierClass where ParentID=" & Val(subTable.Rows(i).Item("ClassID").ToString()) & "", subNode)
            Else
                subNode = TTnode.Nodes.Add(subTable.Rows(i).Item("ClassName").ToString())
                subNode.Tag = subTable.Rows(i).Item("ClassID").ToString()
                Call LoadClassTreeView("select * from SupplierClass where ParentID=" & Val(subTable.Rows(i).Item("ClassID").ToString()) & "", subNode)
                ' The parent is expanded after each child is added, so every branch that has
                ' children opens.
                TTnode.Expand()    '自动展开
            End If
        Next
    End Sub

    Private Sub ClassTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim obj As New ClassData
        Dim myRecordset As DataSet
        If obj.OpenDB() = True Then
            ' Inner join on the selected node's ClassID, so only suppliers filed directly under
            ' that class are listed, not those in its subclasses.
            myRecordset = obj.GetDataSet("select A.ID as 供应商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.ContactName as 联系人," _
            & "A.Telephone as 电话,A.Area as 区域,A.Address as 地址,A.MyDescribe as 其它 from SupplierMain A,SupplierClass B Where A.ClassID=B.ClassID " _
            & "And A.ClassID=" & Val(ClassTreeView.SelectedNode.Tag) & "", "Seller")
            SupplierDataGridView.DataSource = myRecordset.Tables("Seller").DefaultView
            obj.CloseDB()
        End If
    End Sub
    '加载修改分类下拉菜单
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        ' Builds the same hierarchy as the tree, as flat combo items whose text carries
        ' box-drawing prefixes to show depth.
        Dim i As Integer
        Dim subTable As DataTable      '子结点
        Dim ItmSub As String           '下拉子项
        Dim HeadTmp As String          '级数

        HeadTmp = HeadStr
        subTable = obj.GetDataSetNoName(StrSql).Tables(0)   '用户表
        If subTable.Rows.Count = 0 Then Return
        For i = 0 To subTable.Rows.Count - 1
            ' The last sibling gets "┗" and passes blank padding to its children; the others get
            ' "┣" and pass "┃". Example: top-level A and B, where A has child C, give "┣A", "┃┗C",
            ' "┗B".
            If i = subTable.Rows.Count - 1 Then
                ItmSub = "┗"
                HeadTmp = HeadStr & "  "
            Else
                ItmSub = "┣"
                HeadTmp = HeadStr & "┃"
            End If
            ' Each item keeps the ClassID as its value, which Submit reads back from the selected
            ' item.
            ClassComboBox.Items.Add(New item(subTable.Rows(i).Item("ClassID").ToString(), HeadStr & ItmSub & subTable.Rows(i).Item("ClassName").ToString()))
            Call LoadClassComboBox("select * from SupplierClass where ParentID=" & Val(subTable.Rows(i).Item("ClassID").ToString()) & "", HeadTmp)
        Next
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        buttonMode = "Add"
        ' Clearing the items leaves SelectedIndex at -1 until the user picks a class.
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = "0"
        If obj.OpenDB() = True Then
            LoadClassComboBox("select * from SupplierClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        NameTextBox.Text = ""
        IDTextBox.Text = ""
        ContactNameTextBox.Text = ""
        TelephoneTextBox.Text = ""
        AddressTextBox.Text = ""
        DescribeTextBox.Text = ""
        SubmitButton.Enabled = True
    End Sub

    Private Sub ChangeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeButton.Click
        ' IDTextBox is filled only by a grid click, so Change needs a loaded supplier.
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个供应商！")
            Return
        End If
        buttonMode = "Change"
        ' The list is rebuilt empty of selection, so an update keeps the stored class unless a new
        ' one is picked.
        ClassComboBox.Items.Clear()
        If obj.OpenDB() = True Then
            LoadClassComboBox("select * from SupplierClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        SubmitButton.Enabled = True
    End Sub

    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Return
        ' The extra warning is shown only for inserts; for updates, an unselected class leaves the
        ' class unchanged.
        If buttonMode = "Add" And ClassComboBox.SelectedIndex = -1 Then
            If MessageBox.Show("未选择分类！可能会导至该数据无效！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Return
        End If
        Dim ItmSub As item
        Dim Sql_Str As String = ""
        Dim ClassID As String = ""
        Dim UpdateClassStr As String = ""
        Dim UseLevelTmp As Integer
        ' With no class picked, an insert uses ClassID 1. An update leaves UpdateClassStr empty, so
        ' the stored ClassID is not changed.
        If ClassComboBox.SelectedIndex = -1 Then
            ClassID = "1"
            UpdateClassStr = ""
        Else
            ' TryCast yields Nothing for any entry that is not an item, and then ClassID and
            ' UpdateClassStr stay empty.
            ItmSub = TryCast(ClassComboBox.Items.Item(ClassComboBox.SelectedIndex), item)
            If Not ItmSub Is Nothing Then
                ClassID = ItmSub.value
                UpdateClassStr = ",ClassID=" & ItmSub.value
            End If
        End If
        If NameTextBox.Text = "" Then
            MsgBox("名字未填写！")
            Return
        End If
        ' Empty or non-numeric level text falls back to 3, the same default Delete writes back
        ' into the box.
        If Not IsNumeric(LevelTextBox.Text) Or LevelTextBox.Text = "" Then
            UseLevelTmp = 3
        Else
            UseLevelTmp = CInt(LevelTextBox.Text)
        End If
        ' Text fields pass through InStringFormat and numbers through InNumFormat before being
        ' joined into the statement.
        If buttonMode = "Add" Then
            Sql_Str = "Insert into SupplierMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe) " _
            & "Values('" & InStringFormat(NameTextBox.Text) & "'," & ClassID & "," & InNumFormat(UseLevelTmp) & ",'" & InStringFormat(AreaTextBox.Text) & "'," _
            & "'" & InStringFormat(ContactNameTextBox.Text) & "','" & InStringFormat(TelephoneTextBox.Text) & "','" & InStringFormat(AddressTextBox.Text) & "','" & InStringFormat(DescribeTextBox.Text) & "') "
        ElseIf buttonMode = "Change" Then
            ' UpdateClassStr is either empty or ",ClassID=n", so it slots in between MyName and
            ' UserLevel.
            Sql_Str = "Update SupplierMain set MyName='" & InStringFormat(NameTextBox.Text) & "'" & UpdateClassStr & ",UserLevel=" & InNumFormat(UseLevelTmp) & _
            ",Area='" & InStringFormat(AreaTextBox.Text) & "',ContactName='" & InStringFormat(ContactNameTextBox.Text) & "',Telephone='" & InStringFormat(TelephoneTextBox.Text) & "'," _
             & "Address='" & InStringFormat(AddressTextBox.Text) & "',MyDescribe='" & InStringFormat(DescribeTextBox.Text) & "' where ID=" & InNumFormat(Val(IDTextBox.Text)) & " "
        Else
            MsgBox("请选择一个操作")
            Return
        End If
        ' A fresh connection object is used here, separate from the field the loaders use.
        Dim obj As New ClassData    '新对象，确认关闭
        If obj.OpenDB() = True Then
            If obj.ExecuteCommand(Sql_Str) Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
            End If
            ' The class tree is rebuilt after every submit, whether or not the command succeeded.
            ClassTreeView.Nodes.Clear()
            LoadClassTreeView("select * from SupplierClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        ' Resetting the mode and disabling Submit forces Add or Change to be pressed again before
        ' the next submit.
        buttonMode = Nothing
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        SubmitButton.Enabled = False
    End Sub

    Private Sub SupplierDataGridView_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SupplierDataGridView.MouseClick
        ' With no rows there is no CurrentRow to read.
        If SupplierDataGridView.RowCount <= 0 Then Return
        If obj.OpenDB() = True Then
            ' Cell 0 is the 供应商ID column of both grid queries.
            Dim StrSql As String = "select * From SupplierMain where ID=" & InNumFormat(SupplierDataGridView.CurrentRow.Cells(0).Value.ToString()) & ""
            Dim myReader As OleDbDataReader
            myReader = obj.GetDataReader(StrSql)
            If myReader.Read() Then
                IDTextBox.Text = myReader.Item("ID").ToString
                ' The raw ClassID number is shown as combo text, not as a selected item, so
                ' SelectedIndex is unaffected.
                ClassComboBox.Text = myReader.Item("ClassID").ToString
                NameTextBox.Text = myReader.Item("MyName").ToString
                LevelTextBox.Text = myReader.Item("UserLevel").ToString
                AreaTextBox.Text = myReader.Item("Area").ToString
                ContactNameTextBox.Text = myReader.Item("ContactName").ToString
                TelephoneTextBox.Text = myReader.Item("Telephone").ToString
                AddressTextBox.Text = myReader.Item("Address").ToString
                DescribeTextBox.Text = myReader.Item("MyDescribe").ToString
            End If
            obj.CloseDB()
        End If
        ' A click only loads data; editing still needs Add or Change to enable Submit.
        SubmitButton.Enabled = False
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The confirmation comes before the ID check, so the user confirms first and may then be
        ' told no supplier is chosen.
        If MessageBox.Show("确定删除该数据？注意，如果该分类包含子类也将会删除！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Return
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个供应商！")
            Return
        End If
        ' Only the supplier row is deleted, by the ID loaded from the last grid click.
        Dim Sql_Str As String = "Delete From SupplierMain where ID=" & InNumFormat(Val(IDTextBox.Text)) & " "
        Dim obj As New ClassData    '新对象，确认关闭
        If obj.OpenDB() = True Then
            If obj.ExecuteCommand(Sql_Str) Then
                MsgBox("删除成功!")
            Else
                MsgBox("删除失败!")
            End If
            obj.CloseDB()
        End If
        ' Setting "Delete" makes Submit refuse until Add or Change sets a new mode.
        buttonMode = "Delete"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""

        NameTextBox.Text = ""
        IDTextBox.Text = ""
        LevelTextBox.Text = 3
        AreaTextBox.Text = ""
        ContactNameTextBox.Text = ""
        TelephoneTextBox.Text = ""
        AddressTextBox.Text = ""
        DescribeTextBox.Text = ""
        SubmitButton.Enabled = False
    End Sub

    Private Sub LevelTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LevelTextBox.KeyPress
        ' Only digits and backspace (Chr(8)) reach the level box; Submit still copes with empty or
        ' non-numeric text.
        If System.Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Dim obj As New ClassData
        Dim myRecordset As DataSet
        ' Clearing the ID makes Change and Delete refuse until a row is clicked again.
        IDTextBox.Text = ""
        If obj.OpenDB() = True Then
            ' An inner join, so suppliers whose ClassID matches no class row are left out.
            myRecordset = obj.GetDataSet("select A.ID as 供应商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.ContactName as 联系人," _
            & "A.Telephone as 电话,A.Area as 区域,A.Address as 地址,A.MyDescribe as 其它 from SupplierMain A,SupplierClass B Where A.ClassID=B.ClassID ", "Seller")
            SupplierDataGridView.DataSource = myRecordset.Tables("Seller").DefaultView
            obj.CloseDB()
        End If
    End Sub

    Private Sub ShowAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllButton.Click
        Dim obj As New ClassData
        Dim myRecordset As DataSet
        IDTextBox.Text = ""
        If obj.OpenDB() = True Then
            ' A left join keeps suppliers with no matching class, showing an empty 类别.
            myRecordset = obj.GetDataSet("select distinct A.ID as 供应商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.ContactName as 联系人," _
            & "A.Telephone as 电话,A.Area as 区域,A.Address as 地址,A.MyDescribe as 其它 from SupplierMain A left join SupplierClass B On A.ClassID=B.ClassID ", "Seller")
            SupplierDataGridView.DataSource = myRecordset.Tables("Seller").DefaultView
            obj.CloseDB()
        End If
    End Sub

    Private Sub ExcelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelButton.Click
        ' Only columns are checked, so a bound but empty grid still exports, giving just the
        ' title, header and footer.
        If SupplierDataGridView.Columns.Count <= 0 Then
            MsgBox("当前没有用户！")
            Return
        End If
        SupplierExcel()
    End Sub
    '生成Excel
    Public Sub SupplierExcel()
        ' 生成Excel 电子表格
        Dim xlApp, wb, ws As Object
        Dim ll As Integer       '已显示列数
        Dim jj, kk As Integer   '循环行数，当前行数
        Dim ColumnsNum As Integer    '总列数
        Dim RowsNum As Integer       '总行数
        Dim Mytemp As String
        ' Late-bound COM automation, so Excel must be installed; the workbook is built while
        ' visible.
        xlApp = CreateObject("Excel.Application")
        xlApp.visible = True
        ColumnsNum = SupplierDataGridView.Columns.Count
        RowsNum = SupplierDataGridView.Rows.Count
        kk = 1        '显示过的行
        ll = 0        '显示过的列

        '创建新Excel报表
        wb = xlApp.Workbooks.Add
        wb.Application.ActiveWindow.Caption = Modcon.CompanyName + "供应商表" + Now.ToString("yyyyMMdd")
        ws = wb.Worksheets("sheet1")
        With ws
            ' Row 1 is selected so that the Selection block below, including MergeCells, applies
            ' to the full title width.
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Select()
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Font.Name = "黑体"
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Font.Bold = True
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Borders.LineStyle = 1
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).RowHeight = 60     '行高
        End With
        With xlApp.Selection
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False
            .Orientation = 0       '写字方向
            .AddIndent = False     '自动缩进
            .IndentLevel = 0       '缩进
            .ShrinkToFit = False   '缩小字体填充
            .ReadingOrder = -5002  '阅读次序
            .MergeCells = True
        End With
        '头部
        Mytemp = "" & Modcon.CompanyName & "供应商表（日期：" & Now.ToString("yyyy-MM-dd") & "）" & vbLf
        ' The title goes into the first cell of the merged range.
        xlApp.Cells(kk, 1) = Mytemp
        '表格字段
        kk = kk + 1
        ' Row 2 holds the grid's header texts, one per column.
        For ll = 0 To ColumnsNum - 1
            xlApp.Cells(kk, ll + 1) = SupplierDataGridView.Columns.Item(ll).HeaderText
        Next ll

        With ws
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Font.Name = "黑体"
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Font.Bold = True
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Borders.LineStyle = 1
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).ColumnWidth = 15   '列宽
        End With
        '字段
        For jj = 0 To RowsNum - 1
            kk = kk + 1
            ll = 0
            For ll = 0 To ColumnsNum - 1
                ' Each grid cell is written as text through ToString.
                xlApp.Cells(kk, ll + 1) = SupplierDataGridView.Rows(jj).Cells(ll).Value.ToString()
            Next ll
            With ws
                .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Borders.LineStyle = 1
            End With
        Next jj

        '注意查看，看到过加了下行
        '这里不注意，后面加总计会有问题！
        kk = kk + 1
        With ws
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Select()
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Font.Name = "黑体"
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Font.Bold = True
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).Borders.LineStyle = 1
            .Range(.Cells(kk, 1), .Cells(kk, ColumnsNum)).RowHeight = 50     '行高
        End With
        With xlApp.Selection
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False
            .Orientation = 0       '写字方向
            .AddIndent = False     '自动缩进
            .IndentLevel = 0       '缩进
            .ShrinkToFit = False   '缩小字体填充
            .ReadingOrder = -5002  '阅读次序
            .MergeCells = True
        End With

        '注意，表尾，总计等，前面必须要有一行！！！
        xlApp.Cells(kk, 1) = vbLf & "供应商总数：" & kk - 3 & " 位 " & vbLf & vbLf _
        & Modcon.CompanyName & "  电话：" & Telephone & " 地址：" & Address & vbLf

        '打印设置
        With ws.PageSetup
        End With

        xlApp.Visible = True
    End Sub

    Private Sub SupplierCountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierCountButton.Click
        ' Counts the rows currently bound, so the figure follows the last filter applied to the
        ' grid.
        MsgBox("共" & SupplierDataGridView.Rows.Count & "位供应商")
    End Sub

End Class
