Public Class ProductClassManage

    ''' <summary>
    ''' Clears the tree before filling it, so each load starts empty. Only UserLevel 0 keeps Add,
    ''' Edit and Delete enabled; any other level can only browse and select.
    ''' </summary>
    Private Sub ProductClassManage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        sender.ImeMode = Windows.Forms.ImeMode.OnHalf '输入法为半角
        ClassTreeView.Nodes.Clear()
        ShowClassList()
        If UserLevel <> 0 Then '非管理员只能浏览
            Me.AddButton.Enabled = False
            Me.EditButton.Enabled = False
            Me.DeleteButton.Enabled = False
        End If
        Me.Text = "商品类别管理" & "-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub

    Sub ShowClassList()
        ' LoadClassTreeView reads through obj, so the connection is opened before the recursive
        ' load starts and closed after the whole tree is built.
        If obj.OpenDB Then
            LoadClassTreeView("select * from ProductClass where ParentID=0", Nothing)
            obj.closeDB()
        End If
    End Sub
    '递归函数-------显示一个treeNode
    '参数：sql语句：      查出所有第一层ID :"select * from ProductClass where ParentID=0"
    '参数：Node的根节点： Nothing
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        Dim Nodes As New TreeNode '节点
        Dim ClassTable As DataTable
        ' Each call runs one query for one level of the hierarchy. A class with no children
        ' returns no rows, and that ends the recursion for that branch.
        ClassTable = obj.GetDataSetNoName(StrSql).tables(0)
        If (ClassTable.Rows.Count = 0) Then Exit Sub
        For i As Integer = 0 To ClassTable.Rows.Count - 1
            ' A Nothing parent means the rows are top-level classes (ParentID 0), so they go
            ' straight into the tree's root collection.
            If TTnode Is Nothing Then '如果无需点就添加
                Nodes = ClassTreeView.Nodes.Add(ClassTable.Rows(i).Item("ClassName").ToString())
                ' The ClassID is kept as a string in Tag; AfterSelect later reads it back with Val
                ' to fetch the full record.
                Nodes.Tag = ClassTable.Rows(i).Item("ClassID").ToString() 'ID放在Nodes的tag里面
                ' Depth-first: every child subtree is loaded before the next sibling row is added,
                ' so the tree order follows the query's row order at each level.
                LoadClassTreeView("select * from ProductClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), Nodes)
            Else

                Nodes = TTnode.Nodes.Add(ClassTable.Rows(i).Item("ClassName").ToString())
                Nodes.Tag = ClassTable.Rows(i).Item("ClassID").ToString() 'ID放在Nodes的tag里面
                LoadClassTreeView("select * from ProductClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), Nodes)
                ' The parent is expanded whenever it receives a child, so every class that has
                ' subclasses is shown opened.
                TTnode.Expand()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the indented parent list. HeadStr is the prefix inherited from ancestors. The last
    ''' sibling gets a corner and passes blank padding down, and the others pass a vertical bar.
    ''' Example: roots A and B, where A has one child C, give "┣A", "┃┗C", "┗B".
    ''' </summary>
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        Dim ClassTable As DataTable
        Dim tmpHeadStr As String = HeadStr
        ClassTable = obj.GetDataSetNoName(StrSql).tables(0)
        If (ClassTable.Rows.Count = 0) Then Exit Sub
        Dim branchStr As String
        For i As Integer = 0 To ClassTable.Rows.Count - 1
            If i = ClassTable.Rows.Count - 1 Then
                branchStr = "┗"
                tmpHeadStr = HeadStr & "  "
            Else
                branchStr = "┣"
                tmpHeadStr = HeadStr & "┃"
            End If
            ' Each entry carries the ClassID together with the display text; the submit handler
            ' reads the ID back through value as the new ParentID.
            Me.ClassComboBox.Items.Add(New item(ClassTable.Rows(i).Item("ClassID").ToString(), HeadStr & branchStr & ClassTable.Rows(i).Item("ClassName").ToString()))
            LoadClassComboBox("select * from ProductClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), tmpHeadStr)
        Next
    End Sub

    '检查类别树--------递归函数-------- 检查当前菜单项是否在子树里面
    Private IsCheckClassTree As Boolean = True
    ''' <summary>
    ''' Declared as Object, so calls such as OpenDB and GetDataSetNoName are bound late at run time.
    ''' The loaders use it and expect OpenDB to have been called first.
    ''' </summary>
    Private obj As Object = New ClassData()
    '检查ParentID是不是该category子菜单
    Private Sub CheckClassTree(ByVal StrSql As String, ByVal ParentID As Integer)
        Dim ClassTable As DataTable
        ' Searches all descendants of the class being edited for ParentID. Example: editing class
        ' 5, whose child 8 has child 12. Choosing parent 12 reads the children of 5 (8, no match),
        ' then the children of 8, finds 12 and clears the flag.
        ClassTable = obj.GetDataSetNoName(StrSql).tables(0)
        '在子类中
        If (ClassTable.Rows.Count = 0) Then Exit Sub
        For i As Integer = 0 To ClassTable.Rows.Count - 1
            If Val(ClassTable.Rows(i).Item("ClassID").ToString()) = ParentID Then
                IsCheckClassTree = False
                ' This leaves only the current level; outer loops keep scanning, but the flag
                ' stays False, which is all the caller reads.
                Exit Sub '找到子类就退出
            End If
            '继续递归此节点
            CheckClassTree("select * from ProductClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), ParentID)
        Next
    End Sub

    ''' <summary>
    ''' Submit acts only on "Add" and "Change". Nothing or "Delete" falls through to the prompt
    ''' asking the user to choose an operation.
    ''' </summary>
    Private buttonMode As String = Nothing '按钮操作模式 add edit delete
    '添加
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        buttonMode = "Add"
        Me.ClassComboBox.Items.Clear() '设置分类的下拉框先清空
        Me.ClassComboBox.Text = "0" '先设置第一个为主分类
        Me.ParentIDSetCheckBox.Checked = False '清空
        Me.ClassIDTextBox.Text = ""
        Me.ClassNameLabel.Text = ""
        ' ParentID 0 marks a top-level class, the same value the tree loader uses for its roots,
        ' so a new class goes to the top unless a parent is picked from the list.
        Me.ParentIDTextBox.Text = 0
        Me.InOrderTextBox.Text = ""
        Me.ClassNameTextBox.Text = ""
        Me.ClassDescribeTextBox.Text = ""

        Me.ClassSubmitButton.Enabled = True
    End Sub
    '修改
    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        ' ClassIDTextBox is filled only by selecting a node in the tree, so an empty box means
        ' nothing has been selected.
        If Me.ClassIDTextBox.Text = "" Or Me.ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        buttonMode = "Change"
        Me.ClassComboBox.Items.Clear() '设置分类的下拉框先清空
        ' Unchecking the box fires CheckedChanged, which clears the list again. This forces the
        ' user to recheck it, so the parent list is rebuilt from current data.
        Me.ParentIDSetCheckBox.Checked = False '清空
        Me.ClassSubmitButton.Enabled = True
    End Sub

    Private Sub ClassComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassComboBox.SelectedIndexChanged

    End Sub
    '最好加上状态---防止用户多次点击造成错误信息
    Private Sub ClassSubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassSubmitButton.Click
        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Dim ParentID As Integer
        Dim strSql As String = ""
        ' The parent comes from the dropdown only when the box is checked; otherwise it comes from
        ' the text box, which holds the selected class's current ParentID or 0 after Add. A
        ' checked box with no selection means top level.
        If Me.ParentIDSetCheckBox.Checked Then '选中
            If Me.ClassComboBox.SelectedIndex = -1 Then '没有选择任何分类
                ParentID = 0
            Else
                Dim selectItem As item = TryCast(Me.ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
                If Not (selectItem Is Nothing) Then
                    ParentID = selectItem.value
                End If
            End If
        Else '未选中
            ParentID = Me.ParentIDTextBox.Text
        End If
        If Me.ClassNameTextBox.Text = "" Then
            MsgBox("类别名称未填写！")
            Exit Sub
        End If
        Dim InOrder As Integer
        ' An empty or non-numeric sort order is stored as 0.
        If Not IsNumeric(Me.InOrderTextBox.Text) Then
            InOrder = 0
        Else
            InOrder = Me.InOrderTextBox.Text
        End If

        If buttonMode = "Add" Then
            ' Text fields are wrapped in quotes through InStringFormat, and numbers go through
            ' InNumFormat.
            strSql = "Insert into ProductClass(ClassName,ParentID,ClassDescribe,InOrder) " & _
            "Values('" & _
            InStringFormat(Me.ClassNameTextBox.Text) & "'," & _
            InNumFormat(ParentID) & ",'" & _
            InStringFormat(Me.ClassDescribeTextBox.Text) & "'," & _
            InNumFormat(InOrder) & ") "
        ElseIf buttonMode = "Change" Then
            ' A class cannot be its own parent; the subtree check below catches deeper cycles.
            If ParentID = Val(Me.ClassIDTextBox.Text) Then
                MsgBox("不能把自已做为父类或子类！")
                Exit Sub
            End If
            IsCheckClassTree = True
            ' The search starts from the children of the edited class, so a parent chosen anywhere
            ' beneath it is rejected before the update is built.
            CheckClassTree("select * from ProductClass where ParentID=" & InNumFormat(Val(Me.ClassIDTextBox.Text)), ParentID)
            If Not IsCheckClassTree Then
                MsgBox("不充许当前设置的父类在子类中！")
                Exit Sub
            End If

            strSql = "Update ProductClass set " & _
            "ClassName='" & InStringFormat(Me.ClassNameTextBox.Text) & "'," & _
            "ParentID=" & InNumFormat(ParentID) & "," & _
            "ClassDescribe='" & InStringFormat(Me.ClassDescribeTextBox.Text) & "'," & _
            "InOrder=" & InNumFormat(InOrder) & _
            " where ClassID=" & InNumFormat(Val(Me.ClassIDTextBox.Text)) & " "
        Else
            MsgBox("请选择一个操作")
            Exit Sub
        End If

        ' A separate ClassData instance runs the write. The tree is reloaded whether the command
        ' succeeded or failed.
        Dim TempClassData As New ClassData()
        If TempClassData.OpenDB() Then
            If TempClassData.ExecuteCommand(strSql) Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
            End If

            '重新加载TreeList
            Me.ClassTreeView.Nodes.Clear()
            LoadClassTreeView("select * from ProductClass where ParentID=0", Nothing)
            TempClassData.CloseDB()
        End If
        '处理按钮
        buttonMode = Nothing
        Me.ClassComboBox.Items.Clear()
        Me.ClassComboBox.Text = ""
        Me.ParentIDSetCheckBox.Checked = False
        Me.ClassSubmitButton.Enabled = False

    End Sub


    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If MessageBox.Show("确定删除该数据？注意，如果该分类包含子类也将会删除！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        If Me.ClassIDTextBox.Text = "" Or Me.ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        Dim strSql As String
        strSql = "Delete From ProductClass " & _
        "where ClassID=" & InNumFormat(Val(Me.ClassIDTextBox.Text)) & " "
        Dim TempClassData As New ClassData()
        If TempClassData.OpenDB() Then
            ' AndAlso runs DeleteSubClass only after the row itself was deleted, and either
            ' failure reports a failed delete.
            If TempClassData.ExecuteCommand(strSql) AndAlso DeleteSubClass(TempClassData, "ProductClass", Val(Me.ClassIDTextBox.Text)) Then
                MsgBox("删除成功!")
            Else
                MsgBox("删除失败!")
            End If

            '重新加载TreeList
            Me.ClassTreeView.Nodes.Clear()
            LoadClassTreeView("select * from ProductClass where ParentID=0", Nothing)
            TempClassData.CloseDB()
        End If
        '处理按钮
        buttonMode = "Delete"
        Me.ClassComboBox.Items.Clear()
        Me.ClassComboBox.Text = ""
        Me.ParentIDSetCheckBox.Checked = False
        Me.ClassIDTextBox.Text = ""
        Me.ClassNameLabel.Text = ""
        Me.ParentIDTextBox.Text = 0
        Me.InOrderTextBox.Text = ""
        Me.ClassNameTextBox.Text = ""
        Me.ClassDescribeTextBox.Text = ""

        Me.ClassSubmitButton.Enabled = False
    End Sub


    Private Sub ParentIDSetCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentIDSetCheckBox.CheckedChanged
        If Me.ParentIDSetCheckBox.Checked Then '选中
            ' Each check rebuilds the list from the root classes. Add and Edit clear the items
            ' first, so entries do not pile up.
            If obj.OpenDB() Then
                LoadClassComboBox("select * from ProductClass where ParentID=0", Nothing)
                obj.closeDB()
            End If
        Else '未选中
            Me.ClassComboBox.Items.Clear()
            Me.ClassComboBox.Text = ""
        End If

    End Sub

    Private Sub ClassTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim ClassTable As DataTable
        Dim tempClassData As New ClassData()
        If tempClassData.OpenDB() Then
            ' The Tag set by the tree loader supplies the ClassID for a fresh read of the full
            ' record.
            ClassTable = tempClassData.GetDataSetNoName("select * from ProductClass where ClassID=" & Val(Me.ClassTreeView.SelectedNode.Tag)).Tables(0)

            Me.ClassIDTextBox.Text = ClassTable.Rows(0).Item("ClassID").ToString()
            '在Combox中加载
            Me.ClassComboBox.Text = ClassTable.Rows(0).Item("ParentID").ToString()

            Me.ParentIDTextBox.Text = ClassTable.Rows(0).Item("ParentID").ToString()
            Me.ClassNameLabel.Text = ClassTable.Rows(0).Item("ClassName").ToString()
            Me.ClassNameTextBox.Text = ClassTable.Rows(0).Item("ClassName").ToString()
            Me.InOrderTextBox.Text = ClassTable.Rows(0).Item("InOrder").ToString()
            Me.ClassDescribeTextBox.Text = ClassTable.Rows(0).Item("ClassDescribe").ToString()

            ' Selecting a node only displays it; Submit stays disabled until Add or Edit is
            ' pressed.
            Me.ClassSubmitButton.Enabled = False
            tempClassData.CloseDB()
        End If
    End Sub

    Private Sub InOrderTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InOrderTextBox.KeyPress
        ' Only digits and Backspace reach the box; Handled = True swallows every other key.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Then
            e.Handled = False '输入的是限制数字和backspace键

        Else
            e.Handled = True
        End If
    End Sub

End Class
