Imports System.Data.OleDb
Imports System.Text.RegularExpressions

''' <summary>
''' `buttonMode` holds "Add", "Change", "Delete" or Nothing. `SubmitButton_Click` reads it to choose
''' between an INSERT and an UPDATE. Any other value makes the submit stop with a prompt to pick an
''' operation.
''' </summary>
Public Class UserManage
    ''' <summary>
    ''' Form-level data helper shared by the tree and combo loaders. `LoadClassTreeView` and
    ''' `LoadClassComboBox` query through this instance. Their callers open it before the whole
    ''' recursion and close it afterwards. Several handlers declare their own local `obj`, which
    ''' hides this field inside those handlers only.
    ''' </summary>
    Dim obj As New ClassData
    Dim buttonMode As String = Nothing

    Private Sub UserManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' `sender` is the form itself here, so the IME mode is set late-bound on the form.
        sender.ImeMode = ImeMode.OnHalf
        ClassTreeView.Nodes.Clear()
        ShowClassList()
        ' Turning off the blank new-row placeholder means `Rows.Count` counts only real users.
        ' `UserExcel` and `UserCountButton_Click` rely on that count.
        UserDataGridView.AllowUserToAddRows = False

        ' The Excel export is available only when `RoleCheck` returns True for the current level
        ' and this form's key.
        ExcelButton.Enabled = RoleCheck(UserLevel, "UserManage")

        Me.Text = "用户管理-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub

    Public Sub ShowClassList()
        If obj.OpenDB Then
            ' ParentID=0 marks the top-level classes. The recursive loader fills everything below
            ' them from here.
            LoadClassTreeView("select * from UserClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' Builds the class tree depth-first. When `TTnode` is Nothing, each row becomes a root node;
    ''' otherwise it becomes a child of `TTnode`. Each new node then recurses with a query for rows
    ''' whose ParentID equals its ClassID. Recursion ends when a query returns no rows. For example,
    ''' class 1 with child 4 adds root node 1, then queries ParentID=1, adds node 4 under it and
    ''' expands node 1. Any node that gets a child is expanded.
    ''' </summary>
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        Dim tempNode As New TreeNode
        Dim dt As DataTable
        dt = obj.GetDataSetNoName(StrSql).Tables(0)
        If dt.Rows.Count = 0 Then
            Exit Sub
        Else
            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1
                If TTnode Is Nothing Then
                    tempNode = ClassTreeView.Nodes.Add(dt.Rows(i).Item("ClassName").ToString)
                    ' The tag keeps ClassID as text. `ClassTreeView_AfterSelect` turns it back
                    ' into a number with `Val` to filter users.
                    tempNode.Tag = dt.Rows(i).Item("ClassID").ToString

                    LoadClassTreeView("select * from UserClass where ParentID=" & Val(dt.Rows(i).Item("ClassID").ToString), tempNode)
                Else

                    tempNode = TTnode.Nodes.Add(dt.Rows(i).Item("ClassName").ToString)
                    tempNode.Tag = dt.Rows(i).Item("ClassID").ToString
                    LoadClassTreeView("select * from UserClass where ParentID=" & Val(dt.Rows(i).Item("ClassID").ToString), tempNode)
                    TTnode.Expand()
                End If
            Next

        End If
    End Sub


    Private Sub ClassTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim obj As New ClassData
        If obj.OpenDB Then
            Dim UserDataSet As DataSet
            ' Shows only users whose ClassID equals the selected node's exactly. Users in child
            ' classes are not included. The inner join also drops users whose class row is
            ' missing. Column 0 is the user ID, which `UserDataGridView_MouseClick` reads back.
            UserDataSet = obj.GetDataSet("select A.ID as 用户ID,A.UserName as 用户名,A.UserPassWord as 用户密码,A.MyName as 真实姓名,B.ClassName as 类别,A.UserLevel as 等级,A.Telephone as 电话,A.Address as 地址 from UserMain A,UserClass B Where A.ClassID=B.ClassID And A.ClassID=" & Val(ClassTreeView.SelectedNode.Tag), "User")
            UserDataGridView.DataSource = UserDataSet.Tables("User").DefaultView
            obj.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' Fills the class combo with a text-drawn tree. `HeadStr` is the prefix for this level, and
    ''' `head` is the prefix handed to the children. Example: roots A and B, where A has child C. A
    ''' is not last, so it shows "┣A" and passes "┃". C is the last child, so it shows "┃┗C". B is
    ''' last, so it shows "┗B" and would pass two spaces. A Nothing prefix concatenates as an empty
    ''' string.
    ''' </summary>
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        Dim head As String
        head = HeadStr
        Dim dt As DataTable
        dt = obj.GetDataSetNoName(StrSql).Tables(0)
        If dt.Rows.Count = 0 Then
            Exit Sub
        Else
            Dim i As Integer
            Dim branchStr As String
            For i = 0 To dt.Rows.Count - 1

                ' Only the last sibling gets the closing branch, and its children get blank
                ' padding instead of a vertical bar.
                If i = dt.Rows.Count - 1 Then
                    branchStr = "┗"
                    head = HeadStr & "  "
                Else
                    branchStr = "┣"
                    head = HeadStr & "┃"
                End If

                ' Each entry is an `item` carrying ClassID as its value. `SubmitButton_Click`
                ' reads that value back through `TryCast`.
                ClassComboBox.Items.Add(New item(dt.Rows(i).Item("ClassID").ToString, HeadStr & branchStr & dt.Rows(i).Item("ClassName").ToString))

                LoadClassComboBox("select * from UserClass where ParentID=" & Val(dt.Rows(i).Item("ClassID").ToString), head)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Starts a new-user entry: it rebuilds the class list, blanks the main fields and enables
    ''' Submit. The actual insert happens in `SubmitButton_Click`.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        buttonMode = "Add"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = "0"
        If obj.OpenDB Then
            LoadClassComboBox("select * from UserClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If

        UserNameTextBox.Text = ""
        PasswordTextBox.Text = ""

        NameTextBox.Text = ""
        IDTextBox.Text = ""
        TelephoneTextBox.Text = ""
        AddressTextBox.Text = ""
        DescribeTextBox.Text = ""
        SubmitButton.Enabled = True
    End Sub

    Private Sub ChangeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeButton.Click
        ' `IDTextBox` is filled only by clicking a grid row, so a user must have been picked
        ' first.
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个用户！")
            Exit Sub
        End If
        buttonMode = "Change"
        ' The combo is rebuilt with nothing selected. If no class is chosen, `SubmitButton_Click`
        ' leaves UpdateStr empty and the stored ClassID is not changed.
        ClassComboBox.Items.Clear()
        If obj.OpenDB Then
            LoadClassComboBox("select * from UserClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        SubmitButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Checks run in this order: the confirmation, then the required user name, password and real
    ''' name. For an Add, a missing class needs a second confirmation. The method then builds the
    ''' SQL, checks that the user name is not a duplicate, and only then writes.
    ''' </summary>
    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then Exit Sub
        If UserNameTextBox.Text = "" Then
            MsgBox("名字未填写！")
            Exit Sub
        End If

        If PasswordTextBox.Text = "" Then
            MsgBox("密码未填写！")
            Exit Sub
        End If
        If NameTextBox.Text = "" Then
            MsgBox("名字未填写！")
            Exit Sub
        End If
        If buttonMode = "Add" And ClassComboBox.SelectedIndex = -1 Then
            If MessageBox.Show("未选择分类！可能会导至该数据无效！是否继续？", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then Exit Sub
        End If
        Dim obj As ClassData
        Dim Str1 As String = ""
        Dim ClassIDStr As String = ""
        Dim UpdateStr As String = ""
        Dim WhereStr As String = ""
        ' This local hides the `UserLevel` that the Load handler passes to `RoleCheck`. Only this
        ' value goes into the SQL.
        Dim UserLevel As Integer

        ' With no class picked, an insert gets ClassID 1 and an update leaves ClassID out of the
        ' SET list.
        If ClassComboBox.SelectedIndex = -1 Then
            ClassIDStr = "1"
            UpdateStr = ""

        Else
            Dim it As item
            it = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
            If it IsNot Nothing Then
                ClassIDStr = it.value
                UpdateStr = ",ClassID=" & it.value
            End If
        End If

        ' An empty or non-numeric level falls back to 3. Otherwise the text is converted
        ' implicitly to an Integer.
        If Not IsNumeric(LevelTextBox.Text) Or LevelTextBox.Text = "" Then
            UserLevel = 3
        Else
            UserLevel = LevelTextBox.Text
        End If

        If buttonMode = "Add" Then
            WhereStr = "select * From UserMain where UserName='" & InStringFormat(UserNameTextBox.Text) & "'"
            Str1 = "Insert into UserMain(UserName,UserPassWord,MyName,ClassID,UserLevel,Area,Telephone,Address,MyDescribe) Values('" & InStringFormat(UserNameTextBox.Text) & "','" & InStringFormat(PasswordTextBox.Text) & "','" & InStringFormat(NameTextBox.Text) & "'," & ClassIDStr & "," & InNumFormat(UserLevel) & ",'" & InStringFormat(AreaTextBox.Text) & "','" & InStringFormat(TelephoneTextBox.Text) & "','" & InStringFormat(AddressTextBox.Text) & "','" & InStringFormat(DescribeTextBox.Text) & "') "
        ElseIf buttonMode = "Change" Then

            ' The duplicate check for a change excludes the record's own ID, so keeping the same
            ' name is allowed. For an add, any existing row with that name blocks the insert.
            WhereStr = "select * From UserMain where UserName='" & InStringFormat(UserNameTextBox.Text) & "' And ID <> " & InNumFormat(IDTextBox.Text)
            Str1 = "Update UserMain set UserName='" & InStringFormat(UserNameTextBox.Text) & "',UserPassWord='" & InStringFormat(PasswordTextBox.Text) & "',MyName='" & InStringFormat(NameTextBox.Text) & "'" & UpdateStr & ",UserLevel=" & InNumFormat(UserLevel) & ",Area='" & InStringFormat(AreaTextBox.Text) & "',Telephone='" & InStringFormat(TelephoneTextBox.Text) & "',Address='" & InStringFormat(AddressTextBox.Text) & "',MyDescribe='" & InStringFormat(DescribeTextBox.Text) & "' where ID=" & InNumFormat(Val(IDTextBox.Text)) & " "
        Else
            MsgBox("请选择一个操作")
            Exit Sub
        End If
        obj = New ClassData

        If obj.OpenDB Then
            Dim dr As OleDbDataReader

            dr = obj.GetDataReader(WhereStr)
            ' A matching row means the name is taken. The reader and connection are closed before
            ' leaving, so no write happens.
            If dr.Read Then
                dr.Close()
                obj.CloseDB()
                MsgBox("用户名已存在！请重新输入！")
                Exit Sub
            End If
            dr.Close()

            If obj.ExecuteCommand(Str1) Then
                MsgBox("操作成功!")

            Else
                MsgBox("操作失败!")
            End If
            ' The tree is rebuilt after every attempt, whether it succeeded or failed.
            ClassTreeView.Nodes.Clear()
            LoadClassTreeView("select * from UserClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        ' This reset runs even if the database could not be opened. Another submit then needs Add
        ' or Change again.
        buttonMode = Nothing
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        SubmitButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the clicked user's full record by the ID in grid column 0. This includes Area and
    ''' MyDescribe, which the grid does not show. The class combo only gets the raw ClassID as text.
    ''' Submit is disabled so that an edit must go through Change first.
    ''' </summary>
    Private Sub UserDataGridView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UserDataGridView.MouseClick
        If UserDataGridView.RowCount <= 0 Then Exit Sub
        If obj.OpenDB Then
            Dim dr As OleDbDataReader
            Dim Str As String
            Str = "select * From UserMain where ID=" & InNumFormat(UserDataGridView.CurrentRow.Cells(0).Value.ToString()) & ""
            dr = obj.GetDataReader(Str)
            If dr.Read() Then
                IDTextBox.Text = dr.Item("ID").ToString
                UserNameTextBox.Text = dr.Item("UserName").ToString
                PasswordTextBox.Text = dr.Item("UserPassWord").ToString
                ClassComboBox.Text = dr.Item("ClassID").ToString
                NameTextBox.Text = dr.Item("MyName").ToString
                LevelTextBox.Text = dr.Item("UserLevel").ToString
                AreaTextBox.Text = dr.Item("Area").ToString
                TelephoneTextBox.Text = dr.Item("Telephone").ToString
                AddressTextBox.Text = dr.Item("Address").ToString
                DescribeTextBox.Text = dr.Item("MyDescribe").ToString
            End If
            obj.CloseDB()
        End If

        SubmitButton.Enabled = False
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The confirmation comes before the selection check, so the user is asked even when no
        ' user is selected.
        If MessageBox.Show("确定删除该数据？注意，如果该分类包含子类也将会删除！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then Exit Sub
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个用户！")
            Exit Sub
        End If
        Dim Str As String
        ' `Val` makes the ID numeric before it goes into the DELETE, so only one row is addressed.
        Str = "Delete From UserMain where ID=" & InNumFormat(Val(IDTextBox.Text)) & " "
        Dim obj As ClassData
        obj = New ClassData
        If obj.OpenDB Then

            If obj.ExecuteCommand(Str) Then
                MsgBox("删除成功!")

            Else
                MsgBox("删除失败!")
            End If

            obj.CloseDB()
        End If
        ' "Delete" matches neither branch in `SubmitButton_Click`. With Submit disabled below, no
        ' submit follows the delete.
        buttonMode = "Delete"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""

        UserNameTextBox.Text = ""
        PasswordTextBox.Text = ""

        NameTextBox.Text = ""
        IDTextBox.Text = ""
        ' After a delete the level box is reset to 2, not emptied.
        LevelTextBox.Text = "2"
        AreaTextBox.Text = ""
        TelephoneTextBox.Text = ""
        AddressTextBox.Text = ""
        DescribeTextBox.Text = ""
        SubmitButton.Enabled = False
    End Sub

    Private Sub LevelTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LevelTextBox.KeyPress
        ' Only digits and Backspace get through; every other key, including other control keys, is
        ' swallowed.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = False '如果输入的是数字，则不做另外处理
        Else
            e.Handled = True '否则不符合输入条件时，不显示用户所输入的字符
        End If
    End Sub

    ''' <summary>
    ''' Lists all users through an inner join, so users whose ClassID has no UserClass row are left
    ''' out. Clearing `IDTextBox` forces a new grid click before Change or Delete.
    ''' </summary>
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Dim obj As New ClassData
        IDTextBox.Text = ""
        If obj.OpenDB Then
            Dim UserDataSet As DataSet
            UserDataSet = obj.GetDataSet("select  A.ID as 用户ID,A.UserName as 用户名,A.UserPassWord as 用户密码,A.MyName as 真实姓名,B.ClassName as 类别,A.UserLevel as 等级,A.Telephone as 电话,A.Address as 地址 from UserMain A,UserClass B Where A.ClassID=B.ClassID ", "User")
            UserDataGridView.DataSource = UserDataSet.Tables("User").DefaultView
            obj.CloseDB()
        End If
    End Sub

    Private Sub ShowAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllButton.Click
        Dim obj As New ClassData
        IDTextBox.Text = ""
        If obj.OpenDB Then
            Dim UserDataSet As DataSet
            ' The left join keeps users whose class row is missing, with an empty class name.
            UserDataSet = obj.GetDataSet("select distinct A.ID as 用户ID,A.UserName as 用户名,A.UserPassWord as 用户密码,A.MyName as 真实姓名,B.ClassName as 类别,A.UserLevel as 等级,A.Telephone as 电话,A.Address as 地址 from UserMain A left join UserClass B On A.ClassID=B.ClassID ", "User")
            UserDataGridView.DataSource = UserDataSet.Tables("User").DefaultView
            obj.CloseDB()
        End If
    End Sub

    Private Sub UserNameTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UserNameTextBox.Leave
        ' Accepts one ASCII letter followed by 2 to 20 letters, digits or underscores. For
        ' example, "ab" fails and "a_1" passes. On failure, focus returns to the box.
        Dim reg As New Regex("^[a-zA-Z]{1}([a-zA-Z0-9]|[_]){2,20}$")
        If Not reg.IsMatch(UserNameTextBox.Text) Then
            MsgBox("英文开头,3-20位英文和数字或下划线!")
            UserNameTextBox.Focus()
        End If
    End Sub

    Private Sub PasswordTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasswordTextBox.Leave
        ' Accepts 3 to 20 ASCII letters or digits only; an underscore does not match.
        Dim reg As New Regex("^[a-zA-Z0-9]{3,20}$")
        If Not reg.IsMatch(PasswordTextBox.Text) Then
            MsgBox("3-20位英文数字或下划线!")
            PasswordTextBox.Focus()
        End If
    End Sub

    Private Sub ExcelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelButton.Click
        ' A grid that has never been bound has no columns, so this catches the case where nothing
        ' has been loaded yet.
        If UserDataGridView.Columns.Count <= 0 Then
            MsgBox("当前没有用户！")
            Exit Sub
        End If
        UserExcel()
    End Sub


    ''' <summary>
    ''' Exports the grid through late-bound Excel automation. Row 1 is a merged title, row 2 holds
    ''' the column headers, and rows 3 onward hold one grid row each. After the data comes a merged
    ''' footer row with the total. Formatting is applied through `xlApp.Selection`, so each range
    ''' must be selected before its Selection block.
    ''' </summary>
    Public Sub UserExcel()
        Dim xlApp, xlBooks, xlSheets
        Dim cols As Integer, rows As Integer, currentRow As Integer
        Dim i As Integer, Str As String
        xlApp = CreateObject("Excel.Application")
        xlApp.visible = True
        cols = UserDataGridView.Columns.Count
        rows = UserDataGridView.Rows.Count
        currentRow = 1
        i = 0
        xlBooks = xlApp.Workbooks.Add
        xlBooks.Application.ActiveWindow.Caption = Modcon.CompanyName & "用户表" & Now.ToString("yyyyMMdd")
        xlSheets = xlBooks.Worksheets("sheet1")
        '标题行
        With xlSheets
            ' This `Select` makes the title row the current Selection, so the alignment and merge
            ' settings below apply to it.
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Select()
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Font.Name = "黑体"
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Font.Bold = True
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Borders.LineStyle = 1
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).RowHeight = 60
        End With
        With xlApp.Selection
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
        ' The date shown in the title is the export time.
        Str = "" & Modcon.CompanyName & "用户表（日期：" & Now.ToString("yyyy-MM-dd") & "）" & vbLf
        xlApp.Cells(currentRow, 1) = Str
        currentRow = currentRow + 1
        For i = 0 To cols - 1
            xlApp.Cells(currentRow, i + 1) = UserDataGridView.Columns(i).HeaderText
        Next
        '列标题行
        With xlSheets
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Font.Name = "黑体"
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Font.Bold = True
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Borders.LineStyle = 1
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).ColumnWidth = 15
        End With
        '用户明细部分
        Dim j As Integer
        For j = 0 To rows - 1
            currentRow = currentRow + 1
            i = 0
            For i = 0 To cols - 1
                ' Cells are written one at a time from the grid's current rows, so a filtered view
                ' exports only what is shown.
                xlApp.Cells(currentRow, i + 1) = UserDataGridView.Rows(j).Cells(i).Value.ToString()
            Next
            xlSheets.Range(xlSheets.Cells(currentRow, 1), xlSheets.Cells(currentRow, cols)).Borders.LineStyle = 1
        Next
        ' After the loop `currentRow` equals rows+2, so the footer lands on rows+3. For example, 5
        ' users fill rows 3 to 7 and the footer goes on row 8.
        currentRow = currentRow + 1
        '合计部分
        With xlSheets
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Select()
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Font.Name = "黑体"
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Font.Bold = True
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).Borders.LineStyle = 1
            .Range(.Cells(currentRow, 1), .Cells(currentRow, cols)).RowHeight = 50
        End With
        With xlApp.Selection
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
        ' `currentRow - 3` gives back the number of data rows: 8 - 3 = 5 in the example above.
        xlApp.Cells(currentRow, 1) = vbLf & "用户总数：" & CStr(currentRow - 3) & " 位 " & vbLf & vbLf & Modcon.CompanyName & "  电话：" & Telephone & " 地址：" & Address & vbLf
        With xlSheets.PageSetup
        End With
        xlApp.Visible = True
    End Sub

    Private Sub UserCountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserCountButton.Click
        ' This counts rows in the grid's current view, so the result depends on the last filter
        ' shown. With the new-row placeholder off, no extra row is counted.
        MsgBox("共" & UserDataGridView.Rows.Count & "位用户")
    End Sub
End Class
