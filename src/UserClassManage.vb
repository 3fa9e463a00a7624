''' <summary>
''' Maintains a tree of user classes stored in the UserClass table, where each row points to its
''' parent through ParentID and 0 marks the top level. On load, and after each submit or delete, the
''' tree view is rebuilt by recursive per-level queries that start at ParentID=0; selecting a node
''' copies that row into the edit fields. Add and Edit set buttonMode, and the submit handler reads
''' it to build either an INSERT or an UPDATE. Ticking the parent checkbox fills the combo box with
''' an indented outline of every class so a new parent can be picked. Edits are checked by walking
''' the class's descendants so that a class cannot be moved under itself.
''' </summary>
Public Class UserClassManage


    ''' <summary>
    ''' Result flag for CheckClassTree: the submit handler sets it to True before each walk, and the
    ''' walk only ever sets it to False.
    ''' </summary>
    Private IsCheckClassTree As Boolean = True
    ''' <summary>
    ''' Declared without a type, so it is an Object and calls on it are late bound; load and
    ''' checkbox handlers open and close it around the recursive loaders.
    ''' </summary>
    Private obj = New ClassData
    ''' <summary>
    ''' Holds "Add", "Change", "Delete" or Nothing; the submit handler writes to the database only
    ''' for Add or Change.
    ''' </summary>
    Private buttonMode As String = Nothing

    Private Sub UserClassManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sender is the form itself, so this late-bound call sets the form's IME to half-width
        ' input.
        sender.ImeMode = ImeMode.OnHalf
        ClassTreeView.Nodes.Clear()

        ShowClassList()

        Me.Text = "用户类别管理" & "-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub
    ''' <summary>
    ''' If OpenDB fails, nothing is loaded and the tree stays empty.
    ''' </summary>
    Sub ShowClassList()
        If obj.OpenDB Then
            LoadClassTreeView("select * from UserClass where ParentID=0", Nothing)
            obj.closeDB()

        End If
    End Sub
    ''' <summary>
    ''' Builds the tree depth-first: each row becomes a node whose Tag holds its ClassID as text,
    ''' and the method then recurses with that ID as the parent. For example, rows 1 (parent 0) and
    ''' 5 (parent 1) add root 1, then query ParentID=1 to add 5 under it, then query ParentID=5,
    ''' which returns nothing. The connection must stay open for the whole recursion because each
    ''' level issues its own query.
    ''' </summary>
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        Dim ClassTable As DataTable
        Dim node_c As TreeNode

        node_c = New TreeNode

        ClassTable = obj.GetDataSetNoName(StrSql).Tables(0)
        ' An empty result is the leaf case that ends the recursion.
        If ClassTable.Rows.Count = 0 Then Exit Sub
        For i = 0 To ClassTable.Rows.Count - 1
            If TTnode Is Nothing Then
                node_c = ClassTreeView.Nodes.Add(ClassTable.Rows(i).Item("ClassName").ToString())
                node_c.Tag = ClassTable.Rows(i).Item("ClassID").ToString()


                LoadClassTreeView("select * from UserClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), node_c)
            Else
                node_c = TTnode.Nodes.Add(ClassTable.Rows(i).Item("ClassName").ToString())
                node_c.Tag = ClassTable.Rows(i).Item("ClassID").ToString()
                LoadClassTreeView("select * from UserClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), node_c)
                ' Children are added in the recursive call with TTnode set, so every node that has
                ' children ends up expanded.
                TTnode.Expand()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills the combo box with an outline of the tree, where HeadStr is the prefix built up from
    ''' the ancestors. The last sibling gets "┗" and passes two spaces down; other siblings get "┣"
    ''' and pass "┃" so the line continues past their subtrees. With root children A (child C) and B
    ''' (child D), the entries read "┣A", "┃┗C", "┗B", "  ┗D". The first call passes Nothing, which
    ''' concatenates as an empty prefix.
    ''' </summary>
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        Dim ClassTable As DataTable
        Dim TempStr, HeadStr2 As String
        Dim i As Integer
        HeadStr2 = HeadStr
        ClassTable = obj.GetDataSetNoName(StrSql).Tables(0)
        If ClassTable.Rows.Count = 0 Then Exit Sub
        For i = 0 To ClassTable.Rows.Count - 1
            If i = ClassTable.Rows.Count - 1 Then
                TempStr = "┗"
                HeadStr2 = HeadStr & "  "


            Else
                TempStr = "┣"
                HeadStr2 = HeadStr & "┃"
            End If
            ' Each entry stores the ClassID as its value, and the submit handler reads that value
            ' back as the new parent.
            ClassComboBox.Items.Add(New item(ClassTable.Rows(i).Item("ClassID").ToString(), HeadStr & TempStr & ClassTable.Rows(i).Item("ClassName").ToString()))
            LoadClassComboBox("select * from UserClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), HeadStr2)
        Next

    End Sub

    ''' <summary>
    ''' Walks every descendant of the class whose children StrSql selects, and clears
    ''' IsCheckClassTree if any descendant's ClassID equals ParentID. Exit Sub leaves only the
    ''' current level, but the flag stays False. For example, editing class 1 whose descendants are
    ''' 5 and then 9, with parent 9 chosen: the children of 1 give 5, and the children of 5 give 9,
    ''' which is a match.
    ''' </summary>
    Private Sub CheckClassTree(ByVal StrSql As String, ByVal ParentID As Integer)
        Dim ClassTable As DataTable
        Dim i As Integer


        ClassTable = obj.GetDataSetNoName(StrSql).Tables(0)
        If ClassTable.Rows.Count = 0 Then Exit Sub
        For i = 0 To ClassTable.Rows.Count - 1
            If Val(ClassTable.Rows(i).Item("ClassID").ToString()) = ParentID Then
                IsCheckClassTree = False
                Exit Sub
            End If
            CheckClassTree("select * from UserClass where ParentID=" & Val(ClassTable.Rows(i).Item("ClassID").ToString()), ParentID)

        Next


    End Sub

    ''' <summary>
    ''' Resets every field for a new record; ParentIDTextBox is set to 0 so that, without the
    ''' checkbox, the new class goes to the top level.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click

        buttonMode = "Add"
        ClassComboBox.Items.Clear()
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

    ''' <summary>
    ''' A class must be selected first, because ClassIDTextBox is filled only by tree selection. The
    ''' loaded fields are kept, so the parent stays as it is unless the checkbox is ticked.
    ''' </summary>
    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        If ClassIDTextBox.Text = "" Or ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        buttonMode = "Change"
        ClassComboBox.Items.Clear()
        ParentIDSetCheckBox.Checked = False

        ClassSubmitButton.Enabled = True
    End Sub

    Private Sub ClassComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassComboBox.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Builds and runs a single SQL statement from the form fields according to buttonMode, then
    ''' reloads the tree.
    ''' </summary>
    Private Sub ClassSubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassSubmitButton.Click

        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Dim ParentID As Integer
        Dim InOrder As Integer
        Dim str As String = ""
        Dim tempItem As item

        ' ParentID stays 0 (top level) when the checkbox is set but the selected entry is not an
        ' item.
        ' With the checkbox ticked, the parent comes from the combo box and no selection means top
        ' level. Otherwise the current parent from the selected node is kept, or 0 after Add.
        If ParentIDSetCheckBox.Checked Then
            If ClassComboBox.SelectedIndex = -1 Then
                ParentID = 0
            Else
                tempItem = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
                If tempItem IsNot Nothing Then

                    ParentID = tempItem.value
                End If
            End If

        Else
            ParentID = ParentIDTextBox.Text
        End If

        If ClassNameTextBox.Text = "" Then
            MsgBox("类别名称未填写！")
            Exit Sub
        End If
        ' An empty or non-numeric order is stored as 0.
        If Not IsNumeric(InOrderTextBox.Text) Then
            InOrder = 0
        Else
            InOrder = InOrderTextBox.Text
        End If
        If buttonMode = "Add" Then
            str = "Insert into UserClass(ClassName,ParentID,ClassDescribe,InOrder) " & _
                                   "Values('" & InStringFormat(ClassNameTextBox.Text) & "'," & InNumFormat(ParentID) & _
                                   ",'" & InStringFormat(ClassDescribeTextBox.Text) & "'," & _
                                   InNumFormat(InOrder) & ") "

        ElseIf buttonMode = "Change" Then
            ' Blocks making a class its own parent before the deeper descendant walk runs.
            If ParentID = Val(ClassIDTextBox.Text) Then
                MsgBox("不能把自已做为父类或子类！")
                Exit Sub
            End If
            ' The flag must be reset here because CheckClassTree can only clear it.
            IsCheckClassTree = True
            CheckClassTree("select * from UserClass where ParentID=" & InNumFormat(Val(ClassIDTextBox.Text)), ParentID)
            If Not IsCheckClassTree Then
                MsgBox("不充许当前设置的父类在子类中！")
                Exit Sub
            End If
            str = "Update UserClass set ClassName='" & _
                                    InStringFormat(ClassNameTextBox.Text) & "',ParentID=" & _
                                    InNumFormat(ParentID) & ",ClassDescribe='" & InStringFormat(ClassDescribeTextBox.Text) & "',InOrder=" & InNumFormat(InOrder) & " where ClassID=" & InNumFormat(Val(ClassIDTextBox.Text)) & " "


        Else
            MsgBox("请选择一个操作")
            Exit Sub
        End If
        Dim SClass As New ClassData

        If SClass.OpenDB Then
            If SClass.ExecuteCommand(str) Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
            End If
            ' The tree is rebuilt whether the command succeeded or failed, so it shows what is
            ' actually stored.
            ClassTreeView.Nodes.Clear()

            LoadClassTreeView("select * from UserClass where ParentID=0", Nothing)

            SClass.CloseDB()
        End If
        ' Clears the mode and disables submit, so Add or Edit must be pressed again before the
        ' next submit.
        buttonMode = Nothing
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        ParentIDSetCheckBox.Checked = False

        ClassSubmitButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Asks for confirmation before checking that a class is selected.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If MessageBox.Show("确定删除该数据？注意，如果该分类包含子类也将会删除！", "注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        If ClassIDTextBox.Text = "" Or ClassIDTextBox.Text = Nothing Then
            MsgBox("请在类别列表中选一个类别再进行操作！")
            Exit Sub
        End If
        Dim str As String

        str = "Delete From UserClass where ClassID=" & InNumFormat(Val(ClassIDTextBox.Text)) & " "
        Dim SClass As New ClassData
        If SClass.OpenDB Then
            ' AndAlso means DeleteSubClass runs, with the same open ClassData, only when the row
            ' delete reports success.
            If SClass.ExecuteCommand(str) AndAlso DeleteSubClass(SClass, "UserClass", Val(ClassIDTextBox.Text)) Then
                MsgBox("删除成功!")
            Else
                MsgBox("删除失败!")
            End If
            ClassTreeView.Nodes.Clear()
            LoadClassTreeView("select * from UserClass where ParentID=0", Nothing)
            SClass.CloseDB()
        End If
        ' Submit is disabled here, and if it were reached with this mode it would fall into the
        ' "choose an operation" branch.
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

    ''' <summary>
    ''' Ticking loads the outline of every class; unticking empties it, so submit falls back to the
    ''' parent stored in ParentIDTextBox.
    ''' </summary>
    Private Sub ParentIDSetCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentIDSetCheckBox.CheckedChanged
        If ParentIDSetCheckBox.Checked Then

            If obj.OpenDB Then
                LoadClassComboBox("select * from UserClass where ParentID=0", Nothing)
                obj.closeDB()

            End If
        Else
            ClassComboBox.Items.Clear()
            ClassComboBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks up the row by the ClassID in the node's Tag and copies its first row into the fields.
    ''' The combo text shows the numeric ParentID, not an outline entry. Submit stays disabled until
    ''' Add or Edit is pressed.
    ''' </summary>
    Private Sub ClassTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim ClassTable As DataTable
        Dim str As String

        Dim Sclass As New ClassData
        If Sclass.OpenDB Then
            str = "select * from UserClass where ClassID=" & Val(ClassTreeView.SelectedNode.Tag)
            ClassTable = Sclass.GetDataSetNoName(str).Tables(0)
            ClassIDTextBox.Text = ClassTable.Rows(0).Item("ClassID").ToString()
            ClassComboBox.Text = ClassTable.Rows(0).Item("ParentID").ToString()
            ParentIDTextBox.Text = ClassTable.Rows(0).Item("ParentID").ToString()
            ClassNameLabel.Text = ClassTable.Rows(0).Item("ClassName").ToString()
            ClassNameTextBox.Text = ClassTable.Rows(0).Item("ClassName").ToString()
            InOrderTextBox.Text = ClassTable.Rows(0).Item("InOrder").ToString()
            ClassDescribeTextBox.Text = ClassTable.Rows(0).Item("ClassDescribe").ToString()
            ClassSubmitButton.Enabled = False
            Sclass.CloseDB()

        End If
    End Sub

    ''' <summary>
    ''' Only digits and backspace (Chr(8)) get through; every other key is marked handled and
    ''' dropped.
    ''' </summary>
    Private Sub InOrderTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InOrderTextBox.KeyPress
        If (Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
