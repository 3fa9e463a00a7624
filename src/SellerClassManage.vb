''' <summary>
''' Manages a hierarchy of seller categories stored in the SellerClass table, where each row's
''' ParentID points to another row's ClassID and 0 marks a top-level category. The tree view and the
''' parent picker combo box are both built by recursive helpers that issue one query per node
''' through the shared obj field, so their callers open obj before the call and close it afterwards.
''' Add and Edit only set buttonMode and enable the submit button, and the submit handler then
''' builds an INSERT or an UPDATE from that mode. Before an edit is saved, it is rejected if the
''' chosen parent is the category itself or any of its descendants.
''' </summary>
Public Class SellerClassManage
    ''' <summary>
    ''' Shared result flag for CheckClassTree: the recursion only ever sets it to False, so the
    ''' caller must reset it to True before each check.
    ''' </summary>
    Dim IsCheckClassTree As Boolean = True   '检查当前分类设置是否合法
    ''' <summary>
    ''' Declared as Object, so every call made on it is late-bound; the recursive loaders query
    ''' through this field and not through the local obj in the submit and delete handlers.
    ''' </summary>
    Dim obj As Object = New ClassData
    Private Sub SellerClassManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The sender here is the form itself, so the input mode is set for the whole window.
        sender.ImeMode = Windows.Forms.ImeMode.OnHalf '输入法默认显示为中文
        ClassTreeView.Nodes.Clear()  '加载TreeView
        ShowClassList() '加载类表
        Me.Text = "代理商类别管理-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub
    Sub ShowClassList()
        If obj.OpenDB Then
            ' Starts the recursion at the root rows; passing Nothing makes their nodes top-level.
            LoadClassTreeView("select * from SellerClass where ParentID=0", Nothing)
            obj.closeDB()
        End If
    End Sub
    ''' <summary>
    ''' Holds "Add", "Change", "Delete" or Nothing; the submit handler acts only on "Add" or
    ''' "Change".
    ''' </summary>
    Dim buttonMode As String = Nothing
    '加载树类
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        Dim DS As DataTable
        Dim thisnode As New TreeNode
        Dim i As Integer
        ' A category with no children returns no rows, which ends the recursion at that branch.
        DS = obj.GetDataSetNoName(StrSql).tables(0)
        If DS.Rows.Count = 0 Then
            Exit Sub
        End If
        For i = 0 To DS.Rows.Count - 1
            ' Top-level nodes are added to the tree itself and others under their parent; Tag
            ' keeps the ClassID as a string, which AfterSelect reads back.
            If TTnode Is Nothing Then
                thisnode = ClassTreeView.Nodes.Add(DS.Rows(i).Item("ClassName").ToString)
                thisnode.Tag = DS.Rows(i).Item("ClassID").ToString
                LoadClassTreeView("select * from SellerClass where ParentID=" & Val(DS.Rows(i).Item("ClassID").ToString), thisnode)
            Else
                thisnode = TTnode.Nodes.Add(DS.Rows(i).Item("ClassName").ToString)
                thisnode.Tag = DS.Rows(i).Item("ClassID").ToString
                LoadClassTreeView("select * from SellerClass where ParentID=" & Val(DS.Rows(i).Item("ClassID").ToString), thisnode)
                ' Expanding the parent each time a child is added leaves every branch that has
                ' children expanded.
                TTnode.Expand()
            End If
        Next
    End Sub
    '加载下拉列表ComboBox所需
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        Dim DS As DataTable
        Dim headstr2 As String = HeadStr
        Dim StrChar As String
        Dim i As Integer
        DS = obj.GetDataSetNoName(StrSql).tables(0)
        If DS.Rows.Count = 0 Then
            Exit Sub
        End If
        For i = 0 To DS.Rows.Count - 1
            ' The last sibling gets the corner glyph and passes blank padding down, while the
            ' others pass a vertical bar down. For roots A and B where A has a last child X, the
            ' entries read "┣A", "┃┗X" and "┗B".
            If i = DS.Rows.Count - 1 Then
                StrChar = "┗"
                headstr2 = HeadStr & "  "
            Else
                StrChar = "┣"
                headstr2 = HeadStr & "┃"
            End If
            ' Each entry pairs the ClassID with the indented display text; the submit handler
            ' reads the ID back from item.value.
            ClassComboBox.Items.Add(New item(DS.Rows(i).Item("ClassID").ToString, HeadStr & StrChar & DS.Rows(i).Item("ClassName").ToString()))
            LoadClassComboBox("select * from SellerClass where ParentID=" & Val(DS.Rows(i).Item("ClassID").ToString), headstr2)
        Next
    End Sub
    '检查当前分类设置是否合法
    Private Sub CheckClassTree(ByVal StrSql As String, ByVal ParentID As Integer)
        Dim DS As DataTable
        Dim i As Integer
        DS = obj.GetDataSetNoName(StrSql).tables(0)
        If DS.Rows.Count = 0 Then
            Exit Sub
        End If
        For i = 0 To DS.Rows.Count - 1
            If Val(DS.Rows(i).Item("ClassID").ToString) = ParentID Then
                IsCheckClassTree = False
                ' Exit Sub leaves only this level; outer calls keep looping, but the flag stays
                ' False.
                Exit Sub
            End If
            CheckClassTree("select * from SellerClass where ParentID=" & Val(DS.Rows(i).Item("ClassID").ToString), ParentID)
        Next
    End Sub
    '添加按钮
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        buttonMode = "Add"
        ClassComboBox.Items.Clear()
        ' Zero in both the combo text and ParentIDTextBox makes a new category top-level unless a
        ' parent is picked.
        ClassComboBox.Text = "0"
        ParentIDSetCheckBox.Checked = False
        ClassIDTextBox.Text = ""
        ClassNameLabel.Text = ""
        ParentIDTextBox.Text = 0
        InOrderTextBox.Text = ""
        ClassNameTextBox.Text = ""
        ClassDescribeTextBox.Text = ""
        ClassSubmitButton.Enabled = True
    End Sub

    '修改按钮
    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        If ClassIDTextBox.Text = "" Or ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        buttonMode = "Change"
        ClassComboBox.Items.Clear()
        ' Edit keeps the values that AfterSelect loaded; unchecking here also clears any picker
        ' contents.
        ParentIDSetCheckBox.Checked = False
        ClassSubmitButton.Enabled = True
    End Sub

    Private Sub ClassComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassComboBox.SelectedIndexChanged

    End Sub
    '提交
    Private Sub ClassSubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassSubmitButton.Click
        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If
        Dim InOrder As Integer
        Dim obj As ClassData
        Dim ThisClassParentID As Integer
        Dim StrSql As String = ""
        Dim SelectedItem As item
        ' When the checkbox is set, the parent comes from the picker, and no selection means root
        ' 0. Otherwise ParentIDTextBox is implicitly converted to Integer, and non-numeric text
        ' there raises an exception.
        If ParentIDSetCheckBox.Checked Then
            If ClassComboBox.SelectedIndex = -1 Then
                ThisClassParentID = 0
            Else
                SelectedItem = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
                ' A failed cast leaves ThisClassParentID at its default of 0.
                If SelectedItem IsNot Nothing Then
                    ThisClassParentID = CInt(SelectedItem.value)
                End If
            End If
        Else
            ThisClassParentID = ParentIDTextBox.Text
        End If
        If ClassNameTextBox.Text = "" Then
            MsgBox("类别名称未填写！")
            Exit Sub
        End If
        ' An empty or non-numeric order value is stored as 0.
        If Not IsNumeric(InOrderTextBox.Text) Then
            InOrder = 0
        Else
            InOrder = InOrderTextBox.Text
        End If
        If buttonMode = "Add" Then
            StrSql = "Insert into SellerClass(ClassName,ParentID,ClassDescribe,InOrder) Values('" & InStringFormat(ClassNameTextBox.Text) & "'," & InNumFormat(ThisClassParentID) & ",'" & InStringFormat(ClassDescribeTextBox.Text) & "'," & InNumFormat(InOrder) & ") "
        ElseIf buttonMode = "Change" Then
            ' Catches the direct self-parent case; the picker lists the edited category too, so it
            ' can be chosen.
            If ThisClassParentID = Val(ClassIDTextBox.Text) Then
                MsgBox("不能把自已做为父类或子类！")
                Exit Sub
            End If
            IsCheckClassTree = True
            ' The walk starts at the edited category's direct children, so every level below it is
            ' compared against the proposed parent.
            CheckClassTree("select * from SellerClass where ParentID=" & InNumFormat(Val(ClassIDTextBox.Text)), ThisClassParentID)
            If IsCheckClassTree = False Then
                MsgBox("不充许当前设置的父类在子类中！")
                Exit Sub
            End If
            StrSql = "Update SellerClass set ClassName='" & InStringFormat(ClassNameTextBox.Text) & "',ParentID=" & InNumFormat(ThisClassParentID) & ",ClassDescribe='" & InStringFormat(ClassDescribeTextBox.Text) & "',InOrder=" & InNumFormat(InOrder) & " where ClassID=" & InNumFormat(Val(ClassIDTextBox.Text)) & " "
        Else
            MsgBox("请选择一个操作")
            Exit Sub
        End If
        obj = New ClassData
        If obj.OpenDB Then
            If obj.ExecuteCommand(StrSql) Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
            End If
            ' The tree is rebuilt whether the command succeeded or failed.
            ClassTreeView.Nodes.Clear()  '加载TreeView 
            LoadClassTreeView("select * from SellerClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        ' Clearing the mode and disabling submit means a second submit needs Add or Edit first.
        buttonMode = Nothing
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        ParentIDSetCheckBox.Checked = False
        ClassSubmitButton.Enabled = False
    End Sub

    '删除
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The confirmation is shown before the check that a category is selected.
        If MessageBox.Show("确定删除该数据？注意，如果该分类包含子类也将会删除！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If
        If ClassIDTextBox.Text = "" Or ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        Dim obj As ClassData
        Dim StrSql As String = "Delete From SellerClass where ClassID=" & InNumFormat(Val(ClassIDTextBox.Text)) & " "
        obj = New ClassData
        If obj.OpenDB Then
            ' AndAlso calls DeleteSubClass with the same open connection only after the row's own
            ' delete succeeds.
            If obj.ExecuteCommand(StrSql) AndAlso DeleteSubClass(obj, "SellerClass", Val(ClassIDTextBox.Text)) Then
                MsgBox("删除成功!")
            Else
                MsgBox("删除失败!")
            End If
            ClassTreeView.Nodes.Clear()  '加载TreeView 
            LoadClassTreeView("select * from SellerClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
        ' "Delete" matches neither submit branch, so an accidental submit only shows the prompt to
        ' choose an operation.
        buttonMode = "Delete"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        ParentIDSetCheckBox.Checked = False
        ClassIDTextBox.Text = ""
        ClassNameLabel.Text = ""
        ParentIDTextBox.Text = 0
        InOrderTextBox.Text = ""
        ClassNameTextBox.Text = ""
        ClassDescribeTextBox.Text = ""
        ClassSubmitButton.Enabled = False
    End Sub

    Private Sub ParentIDSetCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentIDSetCheckBox.CheckedChanged
        If ParentIDSetCheckBox.Checked Then
            ' The picker is rebuilt from the roots every time the box is checked, listing the
            ' whole hierarchy.
            If obj.OpenDB Then
                LoadClassComboBox("select * from SellerClass where ParentID=0", Nothing)
                obj.closeDB()
            End If
        Else
            ClassComboBox.Items.Clear()
            ClassComboBox.Text = ""
        End If
    End Sub

    Private Sub ClassTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim DS As DataTable
        Dim Cdo As New ClassData
        If Cdo.OpenDB Then
            ' Rows(0) expects the node's ClassID to still exist in the table.
            DS = Cdo.GetDataSetNoName("select * from SellerClass where ClassID=" & Val(ClassTreeView.SelectedNode.Tag)).Tables(0)
            ClassIDTextBox.Text = DS.Rows(0).Item("ClassID").ToString
            ' The combo shows the raw ParentID number, not the indented path.
            ClassComboBox.Text = DS.Rows(0).Item("ParentID").ToString
            ClassNameLabel.Text = DS.Rows(0).Item("ClassName").ToString
            ClassNameTextBox.Text = DS.Rows(0).Item("ClassName").ToString
            InOrderTextBox.Text = DS.Rows(0).Item("InOrder").ToString
            ClassDescribeTextBox.Text = DS.Rows(0).Item("ClassDescribe").ToString
            ParentIDTextBox.Text = DS.Rows(0).Item("ParentID").ToString
            ' Selecting a node only displays it; submit stays disabled until Add or Edit is
            ' pressed.
            ClassSubmitButton.Enabled = False
            Cdo.CloseDB()
        End If
    End Sub
    Private Sub InOrderTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InOrderTextBox.KeyPress
        ' Only digits and backspace (Keys.Back, character 8) reach the box; all other keystrokes
        ' are discarded.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
