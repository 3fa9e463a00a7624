' Implements a seller management form. A recursive loader draws the SellerClass hierarchy into a
' tree. Choosing a class fills the grid with that class's sellers. Clicking a grid row copies that
' seller into the edit fields. Add or Change sets buttonMode and enables Submit. Submit then
' builds an Insert or Update from the fields, runs it, and clears the mode again. The form-level
' obj connection is shared by the tree and combo loaders, while the grid queries, submits and
' deletes each open their own ClassData.
Imports System.Data.OleDb

Public Class SellerManage
    Dim obj As New ClassData
    ''' <summary>
    ''' Holds "Add", "Change", "Delete" or Nothing. SubmitButton_Click reads it to choose between
    ''' INSERT and UPDATE and resets it to Nothing afterwards.
    ''' </summary>
    Dim buttonMode As String = Nothing

    ''' <summary>
    ''' ImeMode is set late-bound through sender, which is the form itself here.
    ''' </summary>
    Private Sub SellerManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sender.ImeMode = ImeMode.OnHalf
        ClassTreeView.Nodes.Clear()
        Call ShowClassList()
        ' Turning off the placeholder new row keeps Rows.Count equal to the real seller count,
        ' which both SellerCountButton_Click and the Excel footer total depend on.
        SellerDataGridView.AllowUserToAddRows = False
        ' The Excel export button is enabled or disabled by the RoleCheck result for the current
        ' UserLevel.
        ExcelButton.Enabled = RoleCheck(UserLevel, "SellerManage")
        Me.Text = "代理商管理" & "-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub

    '列表显示代理商分类
    Public Sub ShowClassList()
        Dim TStrSql As String
        ' The connection stays open across the whole recursive LoadClassTreeView run, because
        ' every level queries through the same obj.
        If obj.OpenDB() Then
            TStrSql = "select * from SellerClass where ParentID=0"
            Call LoadClassTreeView(TStrSql, Nothing)
            obj.CloseDB()
        End If
    End Sub

    '确保父节点在之前显示并确保层次关系
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        ' Each row becomes a node whose Tag stores its ClassID, and the method then recurses with
        ' that ClassID as the new ParentID. A level ends when its query returns no rows, so
        ' ParentID links are expected to form a tree.
        Dim node As New TreeNode
        Dim rs As DataTable
        rs = obj.GetDataSetNoName(StrSql).Tables(0)
        If rs.Rows.Count = 0 Then
            Exit Sub
        End If
        For I = 0 To rs.Rows.Count - 1
            ' A Nothing parent means this call is the top level (ParentID=0), so nodes go straight
            ' into the TreeView instead of under a parent.
            If TTnode Is Nothing Then
                node = ClassTreeView.Nodes.Add(rs.Rows(I)("ClassName").ToString)
                node.Tag = rs.Rows(I)("ClassID").ToString
                LoadClassTreeView("select * from SellerClass where ParentID=" & Val(rs.Rows(I)("ClassID").ToString), node)
            Else
                node = TTnode.Nodes.Add(rs.Rows(I)("ClassName").ToString)
                node.Tag = rs.Rows(I)("ClassID").ToString
                LoadClassTreeView("select * from SellerClass where ParentID=" & Val(rs.Rows(I)("ClassID").ToString), node)
                ' The parent is expanded after each child is added, so every non-root level shows
                ' open once loading finishes.
                TTnode.Expand()
            End If
        Next
    End Sub

    Private Sub ClassTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim DS As DataSet
        Dim MyClassData As New ClassData
        If MyClassData.OpenDB = True Then
            ' The class is taken from the selected node's Tag, which LoadClassTreeView set to the
            ' ClassID. The first aliased column is the seller ID that
            ' SellerDataGridView_MouseClick reads back from Cells(0).
            DS = MyClassData.GetDataSet("select A.ID as 代理商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.ContactName as 联系人,A.Telephone as 电话,A.Area as 区域,A.Address as 地址,A.MyDescribe as 其它 from SellerMain A,SellerClass B Where A.ClassID=B.ClassID And A.ClassID=" & Val(ClassTreeView.SelectedNode.Tag), "Seller")
            SellerDataGridView.DataSource = DS.Tables("Seller").DefaultView
            MyClassData.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' Fills ClassComboBox depth-first so that each class appears directly before its children,
    ''' drawn with box characters. For example, roots A and B with C under A give "┣A", "┃┗C", "┗B".
    ''' </summary>
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String) '加载分类到ComboBox
        Dim head As String = HeadStr
        Dim rs As DataTable
        rs = obj.GetDataSetNoName(StrSql).Tables(0)
        If rs.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim branchStr As String
        For I = 0 To rs.Rows.Count - 1
            ' The last sibling gets the closing branch, and its children are indented with spaces
            ' because no vertical line continues below it. Every other sibling passes "┃" down so
            ' its subtree stays visually connected.
            If I = rs.Rows.Count - 1 Then
                branchStr = "┗"
                head = HeadStr & "  "
            Else
                branchStr = "┣"
                head = HeadStr & "┃"
            End If
            ' The entry text uses the incoming HeadStr, while head, which is extended for this
            ' row, is only passed to the children.
            ClassComboBox.Items.Add(New item(rs.Rows(I)("ClassID").ToString, HeadStr & branchStr & rs.Rows(I)("ClassName").ToString))
            LoadClassComboBox("select * from SellerClass where ParentID=" & Val(rs.Rows(I)("ClassID").ToString), head)
        Next
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        buttonMode = "Add"
        ClassComboBox.Items.Clear()
        ' The combo starts showing "0", but SelectedIndex stays -1 until the user picks an entry,
        ' and Submit checks SelectedIndex rather than this text.
        ClassComboBox.Text = "0"
        If obj.OpenDB Then
            Call LoadClassComboBox("select * from SellerClass where ParentID=0", Nothing)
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
        ' Change needs a loaded record, and IDTextBox is filled only by
        ' SellerDataGridView_MouseClick.
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个代理商！")
            Exit Sub
        End If
        buttonMode = "Change"
        ClassComboBox.Items.Clear()
        If obj.OpenDB Then
            Call LoadClassComboBox("select * from SellerClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        SubmitButton.Enabled = True
    End Sub

    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        ' The confirmation comes first, so cancelling leaves buttonMode and the fields untouched.
        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ' The extra warning applies only to Add. In Change mode an empty selection simply keeps
        ' the stored class.
        If buttonMode = "Add" And ClassComboBox.SelectedIndex = -1 Then '并没有选择，默认的
            If MessageBox.Show("未选择分类！可能会导至该数据无效！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        Dim StrSql As String = ""
        Dim ClassIDStr, UpdateClassStr As String
        ClassIDStr = ""
        UpdateClassStr = ""
        Dim TItem As item
        ' With no class chosen, an insert uses ClassID 1 and an update leaves out the ClassID
        ' assignment, so the record keeps its current class. A chosen item supplies its value for
        ' both cases.
        If ClassComboBox.SelectedIndex = -1 Then
            ClassIDStr = "1"
            UpdateClassStr = ""
        Else
            TItem = TryCast(ClassComboBox.Items.Item(ClassComboBox.SelectedIndex), item)
            If Not TItem Is Nothing Then
                ClassIDStr = TItem.value
                UpdateClassStr = ",ClassID=" & TItem.value
            End If
        End If
        If NameTextBox.Text = "" Then
            MsgBox("名字未填写！")
            Exit Sub
        End If
        Dim LevelStr As Integer
        ' Non-numeric or empty input falls back to level 3. This check matters because the
        ' KeyPress filter does not stop pasted text.
        If Not IsNumeric(LevelTextBox.Text) Or LevelTextBox.Text = "" Then
            LevelStr = 3
        Else
            LevelStr = LevelTextBox.Text
        End If
        ' The mode set by AddButton or ChangeButton decides the statement. Any other mode,
        ' including "Delete" or Nothing, is turned away with a message.
        If buttonMode = "Add" Then
            StrSql = "Insert into SellerMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe) Values('" & InStringFormat(NameTextBox.Text) & "'," & ClassIDStr & "," & InNumFormat(LevelStr) & ",'" & InStringFormat(AreaTextBox.Text) & "','" & InStringFormat(ContactNameTextBox.Text) & "','" & InStringFormat(TelephoneTextBox.Text) & "','" & InStringFormat(AddressTextBox.Text) & "','" & InStringFormat(DescribeTextBox.Text) & "') "
        ElseIf buttonMode = "Change" Then
            StrSql = "Update SellerMain set MyName='" & InStringFormat(NameTextBox.Text) & "'" & UpdateClassStr & ",UserLevel=" & InNumFormat(LevelStr) & ",Area='" & InStringFormat(AreaTextBox.Text) & "',ContactName='" & InStringFormat(ContactNameTextBox.Text) & "',Telephone='" & InStringFormat(TelephoneTextBox.Text) & "',Address='" & InStringFormat(AddressTextBox.Text) & "',MyDescribe='" & InStringFormat(DescribeTextBox.Text) & "' where ID=" & InNumFormat(Val(IDTextBox.Text)) & " "
        Else
            MsgBox("请选择一个操作")
            Exit Sub
        End If
        Dim TClassData As New ClassData
        If TClassData.OpenDB Then
            If TClassData.ExecuteCommand(StrSql) = True Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
            End If
            ' The tree is rebuilt whether the command succeeded or failed.
            ClassTreeView.Nodes.Clear()
            Call LoadClassTreeView("select * from SellerClass where ParentID=0", Nothing)
            TClassData.CloseDB()
        End If
        ' Clearing the mode and disabling Submit means a further submit needs Add or Change to be
        ' pressed again.
        buttonMode = Nothing
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        SubmitButton.Enabled = False
    End Sub

    Private Sub SellerDataGridView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SellerDataGridView.MouseClick
        ' When the grid has no rows there is no CurrentRow to read, so the handler returns early.
        If SellerDataGridView.RowCount <= 0 Then Exit Sub
        If obj.OpenDB Then
            Dim StrSql As String
            Dim RDr As OleDbDataReader
            ' Cells(0) is the seller ID column, because both grid queries put A.ID first.
            StrSql = "select * From SellerMain where ID=" & InNumFormat(SellerDataGridView.CurrentRow.Cells(0).Value.ToString) & ""
            RDr = obj.GetDataReader(StrSql)
            If (RDr.Read) Then
                IDTextBox.Text = RDr("ID").ToString
                ' The combo receives the raw ClassID as text, not a tree-formatted entry.
                ' SelectedIndex stays -1, so a later Change keeps the class unless the user picks
                ' a new one.
                ClassComboBox.Text = RDr("ClassID").ToString
                NameTextBox.Text = RDr("MyName").ToString
                LevelTextBox.Text = RDr("UserLevel").ToString
                AreaTextBox.Text = RDr("Area").ToString
                ContactNameTextBox.Text = RDr("ContactName").ToString
                TelephoneTextBox.Text = RDr("Telephone").ToString
                AddressTextBox.Text = RDr("Address").ToString
                DescribeTextBox.Text = RDr("MyDescribe").ToString
            End If
            obj.CloseDB()
        End If
        ' Loading a record always disables Submit, so editing needs Add or Change first.
        SubmitButton.Enabled = False
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If MessageBox.Show("确定删除该数据？注意，如果该分类包含子类也将会删除！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ' The ID check runs only after the delete confirmation has been accepted.
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个代理商！")
            Exit Sub
        End If
        Dim StrSql As String
        StrSql = "Delete From SellerMain where ID=" & InNumFormat(Val(IDTextBox.Text)) & " "
        Dim TClassData As New ClassData
        If TClassData.OpenDB Then
            If TClassData.ExecuteCommand(StrSql) = True Then
                MsgBox("删除成功!")
            Else
                MsgBox("删除失败!")
            End If
            TClassData.CloseDB()
        End If
        ' Setting the mode to "Delete" makes SubmitButton_Click fall into its "choose an
        ' operation" branch if it is reached.
        buttonMode = "Delete"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        NameTextBox.Text = ""
        IDTextBox.Text = ""
        LevelTextBox.Text = 0
        AreaTextBox.Text = ""
        ContactNameTextBox.Text = ""
        TelephoneTextBox.Text = ""
        AddressTextBox.Text = ""
        DescribeTextBox.Text = ""
        SubmitButton.Enabled = False
    End Sub

    Private Sub LevelTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LevelTextBox.KeyPress
        ' Only digits and backspace (ChrW(8)) are accepted as typed keys. Setting Handled to True
        ' drops any other character.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Dim DS As DataSet
        Dim MyClassData As New ClassData
        IDTextBox.Text = ""
        If MyClassData.OpenDB = True Then
            ' The inner join keeps only sellers whose ClassID matches an existing class.
            ' ShowAllButton uses a left join so that unmatched sellers are listed too.
            DS = MyClassData.GetDataSet("select A.ID as 代理商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.ContactName as 联系人,A.Telephone as 电话,A.Area as 区域,A.Address as 地址,A.MyDescribe as 其它 from SellerMain A,SellerClass B Where A.ClassID=B.ClassID ", "Seller")
            SellerDataGridView.DataSource = DS.Tables("Seller").DefaultView
            MyClassData.CloseDB()
        End If
    End Sub

    Private Sub ShowAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllButton.Click
        Dim DS As DataSet
        Dim MyClassData As New ClassData
        IDTextBox.Text = ""
        If MyClassData.OpenDB = True Then
            DS = MyClassData.GetDataSet("select distinct A.ID as 代理商ID,A.MyName as 名称,B.ClassName as 类别,A.UserLevel as 等级,A.ContactName as 联系人,A.Telephone as 电话,A.Area as 区域,A.Address as 地址,A.MyDescribe as 其它 from SellerMain A left join SellerClass B On A.ClassID=B.ClassID ", "Seller") '加入Distinct命令后可以确保不出现重复值
            SellerDataGridView.DataSource = DS.Tables("Seller").DefaultView
            MyClassData.CloseDB()
        End If
    End Sub

    Private Sub ExcelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExcelButton.Click
        If SellerDataGridView.Columns.Count <= 0 Then
            MsgBox("当前没有用户！")
            Exit Sub
        End If
        Call SellerExcel() '调用以EXCEL表格的输出
    End Sub

    ''' <summary>
    ''' Copies the grid into a new Excel workbook through late-bound COM. Row 1 holds a merged
    ''' title, row 2 the column headers, then one row per grid row, then a merged footer.
    ''' </summary>
    Public Sub SellerExcel()
        Dim i, j, rowsint, colsint, myint As Integer
        Dim mystr As String
        Dim excelapp As Object  ' 新建EXCEL application
        ' CreateObject needs Excel installed, and every call made afterwards on excelapp is
        ' late-bound.
        excelapp = CreateObject("Excel.Application")
        excelapp.visible = True  '显示EXCEL应用程序
        '获取数据
        colsint = SellerDataGridView.Columns.Count ' 获取列的数量
        rowsint = SellerDataGridView.Rows.Count  '获取表行数
        myint = 1
        j = 0
        Dim objbook As Object = excelapp.Workbooks.Add   ' 新建EXCEL工作簿
        objbook.Application.ActiveWindow.Caption = Modcon.CompanyName & "代理商表" & Now().ToString("yyyyMMdd") '声明工作薄标题
        Dim hdObj As Object = objbook.Worksheets("sheet1")
        '设置标题
        With hdObj
            ' The title range is selected so that the following excelapp.Selection block formats
            ' and merges exactly these cells across all grid columns.
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Select()
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Font.Name = "黑体"
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Font.Bold = True
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Borders.LineStyle = 1
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).RowHeight = 60
        End With
        '标题居中并合并单元格
        With excelapp.Selection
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
        ' The title and the workbook caption both use the current date, each in its own format.
        mystr = "" & Modcon.CompanyName & "代理商表（日期：" & Now().ToString("yyyy-MM-dd") & "）" & vbLf
        excelapp.Cells(myint, 1) = mystr
        myint = myint + 1
        '填写列标题
        For j = 0 To colsint - 1
            ' Header texts come from the grid columns, which are the Chinese aliases set by the
            ' SELECT queries.
            excelapp.Cells(myint, j + 1) = SellerDataGridView.Columns(j).HeaderText
        Next
        With hdObj
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Font.Name = "黑体"
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Font.Bold = True
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Borders.LineStyle = 1
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).ColumnWidth = 15
        End With
        '   填充数据
        For i = 0 To rowsint - 1
            myint = myint + 1
            j = 0
            For j = 0 To colsint - 1  '从左往右，依次获取列数据
                ' Each cell value goes through ToString, so a cell holding Nothing would fail at
                ' this point.
                excelapp.Cells(myint, j + 1) = SellerDataGridView.Rows(i).Cells(j).Value.ToString
            Next
            hdObj.Range(hdObj.Cells(myint, 1), hdObj.Cells(myint, colsint)).Borders.LineStyle = 1
        Next
        ' After N data rows myint equals 2+N, and this step moves it to the footer row at 3+N.
        myint = myint + 1
        '表尾
        With hdObj
            ' The footer row is selected the same way as the title, so the next Selection block
            ' merges and formats it.
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Select()
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Font.Name = "黑体"
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Font.Bold = True
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).Borders.LineStyle = 1
            .Range(.Cells(myint, 1), .Cells(myint, colsint)).RowHeight = 50
        End With
        '   设置为居中
        With excelapp.Selection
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
        ' The total is myint minus 3. For example, 5 data rows put myint at 8, and 8−3 gives 5.
        ' The footer also shows the company name with the Telephone and Address values.
        excelapp.Cells(myint, 1) = vbLf & "代理商总数：" & CStr(myint - 3) & " 位 " & vbLf & vbLf & Modcon.CompanyName & "  电话：" & Telephone & " 地址：" & Address & vbLf
        With hdObj.PageSetup  '设置页面
        End With
        excelapp.Visible = True
    End Sub

    Private Sub SellerCountButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SellerCountButton.Click
        ' Rows.Count equals the number of listed sellers because AllowUserToAddRows was turned off
        ' at load.
        MsgBox("共" & CStr(SellerDataGridView.Rows.Count) & "位代理商")
    End Sub
End Class
