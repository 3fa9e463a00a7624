''' <summary>
''' Maintains a tree of supplier categories in the SupplierClass table, where each row names its
''' parent through ParentID and top-level rows have ParentID 0. The tree view is built by recursive
''' queries that start at ParentID 0, and selecting a node copies that row into the edit fields. Add
''' and Edit set buttonMode, which the submit handler reads to choose between an insert and an
''' update. Checking the parent box fills a combo box with an indented copy of the same hierarchy
''' for picking a new parent. Before an update, CheckClassTree searches the edited category's
''' descendants and clears the shared IsCheckClassTree flag if the chosen parent is among them.
''' </summary>
Public Class SupplierClassManage
    ''' <summary>
    ''' Result flag of CheckClassTree: the caller resets it to True, and a matching descendant sets
    ''' it to False, so it is only meaningful right after a call.
    ''' </summary>
    Dim IsCheckClassTree As Boolean = True
    Dim obj As Object = New CydeVik.ClassData
    ''' <summary>
    ''' Holds "Add", "Change", "Delete" or Nothing. Submit acts only on "Add" or "Change", so
    ''' resetting it to Nothing after a submit makes a repeat press show a prompt instead of writing
    ''' again.
    ''' </summary>
    Dim buttonMode As String = Nothing
    Private Sub SupplierClassManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sender.ImeMode = ImeMode.OnHalf
        ClassTreeView.Nodes.Clear()
        ShowClassList()
        Me.Text = "供应商类别管理-" + Modcon.CompanyName + "-" + Modcon.SoftInfo
    End Sub
    Public Sub ShowClassList()
        ' Opening obj once before the recursive walk and closing it after lets all the nested
        ' queries run on the same connection.
        If obj.OpenDB = True Then
            LoadClassTreeView("select * from SupplierClass where ParentID=0", Nothing) '注意：只查询顶端节点
            obj.closeDB()
        End If
    End Sub
    ''' <summary>
    ''' Adds the rows of StrSql under TTnode, or at the root when TTnode is Nothing, then recurses
    ''' into each row's children. Tag holds ClassID as text, which AfterSelect reads back. obj needs
    ''' the connection string of an earlier OpenDB; while it is closed, each query opens it again.
    ''' </summary>
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        Dim NewNode As New TreeNode
        Dim MyTable As DataTable
        MyTable = obj.GetDataSetNoName(StrSql).tables(0)
        ' An empty result is the recursion's base case, so a category with no children adds no
        ' nodes.
        If MyTable.Rows.Count = 0 Then
            Exit Sub
        End If
        For i = 0 To MyTable.Rows.Count - 1
            If TTnode Is Nothing Then
                NewNode = ClassTreeView.Nodes.Add(MyTable.Rows(i)("ClassName").ToString)
                NewNode.Tag = MyTable.Rows(i)("ClassID").ToString
                LoadClassTreeView("select * from SupplierClass where ParentID=" & Val(MyTable.Rows(i)("ClassID").ToString), NewNode)
            Else
                NewNode = TTnode.Nodes.Add(MyTable.Rows(i)("ClassName").ToString)
                NewNode.Tag = MyTable.Rows(i)("ClassID").ToString
                LoadClassTreeView("select * from SupplierClass where ParentID=" & Val(MyTable.Rows(i)("ClassID").ToString), NewNode)
                ' Every node that receives a child is expanded, so the tree appears fully open
                ' after loading.
                TTnode.Expand()
            End If
        Next
    End Sub
#Region "下拉框树处理"
    ''' <summary>
    ''' Adds items in depth-first order, and HeadStr is the prefix of guide characters for the
    ''' current depth; at the root it is Nothing, which concatenates as an empty string. For
    ''' example, with root rows A and B, A shows as "┣A" and its children get the prefix "┃", while
    ''' B, the last row, shows as "┗B" and its children get two spaces.
    ''' </summary>
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        Dim MyTable As DataTable
        Dim HeadStr0 As String
        Dim TempStr As String
        HeadStr0 = HeadStr
        MyTable = obj.GetDataSetNoName(StrSql).tables(0)
        If MyTable.Rows.Count = 0 Then
            Exit Sub
        End If
        For i = 0 To MyTable.Rows.Count - 1
            If i = (MyTable.Rows.Count - 1) Then
                TempStr = "┗"
                HeadStr0 = HeadStr + "  "
            Else
                TempStr = "┣"
                HeadStr0 = HeadStr + "┃"
            End If
            ' Each item pairs the ClassID with its display text, and the submit handler reads the
            ' ID back through value.
            ClassComboBox.Items.Add(New item(MyTable.Rows(i)("ClassID").ToString, HeadStr + TempStr + MyTable.Rows(i)("ClassName").ToString))
            LoadClassComboBox("select * from SupplierClass where ParentID=" & Val(MyTable.Rows(i)("ClassID").ToString), HeadStr0)
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Depth-first search of the descendants, where ParentID is the proposed new parent. For
    ''' example, when editing 5 with child 8 and grandchild 12, choosing 12 queries the children of
    ''' 5, finds that 8 does not match, then queries the children of 8, where 12 matches and the
    ''' flag becomes False. Exit Sub leaves only the current level, but the flag stays False.
    ''' </summary>
    Private Sub CheckClassTree(ByVal StrSql As String, ByVal ParentID As Integer)
        Dim MyTable As DataTable
        MyTable = obj.GetDataSetNoName(StrSql).tables(0)
        If MyTable.Rows.Count = 0 Then '节点为空
            Exit Sub
        End If
        For i = 0 To MyTable.Rows.Count - 1
            If Val(MyTable.Rows(i)("ClassID").ToString) = ParentID Then
                IsCheckClassTree = False
                Exit Sub
            Else
                CheckClassTree("select * from SupplierClass where ParentID=" & Val(MyTable.Rows(i)("ClassID").ToString), ParentID)
            End If
        Next
    End Sub
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        buttonMode = "Add"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = "0"
        ParentIDSetCheckBox.Checked = False
        ClassIDTextBox.Text = ""
        ClassNameLabel.Text = ""
        ' A parent of 0 places the new category at the top level unless the parent box is used.
        ParentIDTextBox.Text = 0
        InOrderTextBox.Text = ""
        ClassNameTextBox.Text = ""
        ClassDescribeTextBox.Text = ""
        ClassSubmitButton.Enabled = True
    End Sub
    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        ' Only AfterSelect fills ClassIDTextBox, so an empty value means no category is selected.
        If ClassIDTextBox.Text = "" Or ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        buttonMode = "Change"
        ClassComboBox.Items.Clear()
        ' With the box unchecked, the parent comes from ParentIDTextBox, which still holds the
        ' loaded category's current parent.
        ParentIDSetCheckBox.Checked = False
        ClassSubmitButton.Enabled = True
    End Sub
    Private Sub ClassComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassComboBox.SelectedIndexChanged
    End Sub
    Private Sub ClassSubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassSubmitButton.Click
        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If
        Dim StrSql As String = ""
        Dim ToClassID As Integer
        Dim item1 As item
        ' When the box is checked, the parent is the selected combo item's ID, or 0 (top level) if
        ' nothing is selected. When it is unchecked, the parent is ParentIDTextBox, converted
        ' implicitly to Integer.
        If ParentIDSetCheckBox.Checked = True Then
            If ClassComboBox.SelectedIndex = -1 Then
                ToClassID = 0
            Else
                item1 = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
                ' If the cast fails, ToClassID keeps its default of 0.
                If (Not item1 Is Nothing) Then
                    ToClassID = item1.value
                End If
            End If
        Else
            ToClassID = ParentIDTextBox.Text
        End If

        If ClassNameTextBox.Text = "" Then
            MsgBox("类别名称未填写！")
            Exit Sub
        End If
        Dim InOrder As Integer
        ' A blank or non-numeric order is stored as 0.
        If IsNumeric(InOrderTextBox.Text) = False Then
            InOrder = 0
        Else
            InOrder = InOrderTextBox.Text
        End If
        If buttonMode = "Add" Then
            StrSql = "Insert into SupplierClass(ClassName,ParentID,ClassDescribe,InOrder) Values('" & InStringFormat(ClassNameTextBox.Text) & "'," & InNumFormat(ToClassID) & ",'" & InStringFormat(ClassDescribeTextBox.Text) & "'," & InNumFormat(InOrder) & ") "
        ElseIf buttonMode = "Change" Then
            ' This catches only a category chosen as its own parent; deeper loops are caught by
            ' CheckClassTree.
            If ToClassID = Val(ClassIDTextBox.Text) Then
                MsgBox("不能把自已做为父类或子类！")
                Exit Sub
            End If
            ' The flag persists between calls, so it must be reset before each search.
            IsCheckClassTree = True
            CheckClassTree("select * from SupplierClass where ParentID=" & InNumFormat(Val(ClassIDTextBox.Text)), ToClassID)
            If IsCheckClassTree = False Then
                MsgBox("不充许当前设置的父类在子类中！")
                Exit Sub
            End If
            StrSql = "Update SupplierClass set ClassName='" & InStringFormat(ClassNameTextBox.Text) & "',ParentID=" & InNumFormat(ToClassID) & ",ClassDescribe='" & InStringFormat(ClassDescribeTextBox.Text) & "',InOrder=" & InNumFormat(InOrder) & " where ClassID=" & InNumFormat(Val(ClassIDTextBox.Text)) & " "
        Else
            MsgBox("请选择一个操作")
            Exit Sub
        End If
        ' This separate instance performs the write, while the tree reload below queries through
        ' obj.
        Dim myobj As New ClassData
        If myobj.OpenDB = True Then
            If myobj.ExecuteCommand(StrSql) Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
            End If
            ' The tree is rebuilt whether the command succeeded or failed.
            ClassTreeView.Nodes.Clear()
            LoadClassTreeView("select * from SupplierClass where ParentID=0", Nothing)
            myobj.CloseDB()
        End If
        buttonMode = Nothing
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        ParentIDSetCheckBox.Checked = False
        ClassSubmitButton.Enabled = False
    End Sub
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If MessageBox.Show("确定删除该数据？注意，如果该分类包含子类也将会删除！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If
        If ClassIDTextBox.Text = "" Or ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        Dim StrSql As String = "Delete From SupplierClass where ClassID=" & InNumFormat(Val(ClassIDTextBox.Text)) & " "
        Dim myobj As New ClassData
        If myobj.OpenDB = True Then
            ' Because of AndAlso, DeleteSubClass runs only after the row delete succeeds, and it
            ' uses the same open connection; both must succeed for the success message.
            If myobj.ExecuteCommand(StrSql) AndAlso DeleteSubClass(myobj, "SupplierClass", Val(ClassIDTextBox.Text)) Then
                MsgBox("删除成功!")
            Else
                MsgBox("删除失败!")
            End If
            ClassTreeView.Nodes.Clear()
            LoadClassTreeView("select * from SupplierClass where ParentID=0", Nothing)
            myobj.CloseDB()
        End If
        ' "Delete" is neither "Add" nor "Change", so a later submit falls through to the
        ' choose-an-operation prompt.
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
        If ParentIDSetCheckBox.Checked = True Then
            ' The load adds to the list without clearing it, and unchecking clears it, so each
            ' check starts from an empty list.
            If obj.OpenDB = True Then
                LoadClassComboBox("select * from SupplierClass where ParentID=0", Nothing) '注意：修改时重载combox相应表
                obj.closeDB()
            End If
        Else
            ClassComboBox.Items.Clear()
            ClassComboBox.Text = ""
        End If
    End Sub
    Private Sub ClassTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim MyTable As DataTable
        Dim myobj As New ClassData
        If myobj.OpenDB = True Then
            ' Tag holds the ClassID as text, and Val turns it into the number used in the query.
            MyTable = myobj.GetDataSetNoName("select * from SupplierClass where ClassID=" & Val(ClassTreeView.SelectedNode.Tag)).Tables(0)
            ClassIDTextBox.Text = MyTable.Rows(0)("ClassID").ToString
            ClassComboBox.Text = MyTable.Rows(0)("ParentID").ToString
            ClassNameLabel.Text = MyTable.Rows(0)("ClassName").ToString
            ClassNameTextBox.Text = MyTable.Rows(0)("ClassName").ToString
            InOrderTextBox.Text = MyTable.Rows(0)("InOrder").ToString
            ClassDescribeTextBox.Text = MyTable.Rows(0)("ClassDescribe").ToString
            ParentIDTextBox.Text = MyTable.Rows(0)("ParentID").ToString
            ' Loading a node is display only; Add or Edit must be pressed before Submit is
            ' enabled.
            ClassSubmitButton.Enabled = False
            myobj.CloseDB()
        End If
    End Sub
    Private Sub InOrderTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InOrderTextBox.KeyPress
        ' Only digits and backspace, Chr(8), reach the box; every other key is swallowed.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
