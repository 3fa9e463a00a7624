''' <summary>
''' Jobs 17-19: the dealer, supplier and user windows list by class, the valid and all rows, pick
''' a row into the fields, add, change, count and delete; then UserManage's user-name rules.
''' </summary>
Public Class PartyWindowTests
    Public Sub New()
        Ui.Fresh()
    End Sub

    ''' <summary>Each window's button, grid, count button and table, and its count message.</summary>
    Public Shared ReadOnly Windows As Object()() = {
        New Object() {"SellerManageButton", "SellerDataGridView", "SellerCountButton", "Seller", "代理商"},
        New Object() {"SupplierManageButton", "SupplierDataGridView", "SupplierCountButton", "Supplier", "供应商"},
        New Object() {"UserManageButton", "UserDataGridView", "UserCountButton", "User", "用户"}}

    ''' <summary>
    ''' Lists each row as its second cell and its 类别 cell joined by /, the rows joined by commas, so
    ''' a test can compare which rows a grid shows.
    ''' </summary>
    Private Shared Function Names(ByVal Grid As DataGridView) As String
        Return String.Join(",", Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & "/" & r.Cells("类别").Value))
    End Function

    <Theory>
    <MemberData(NameOf(Windows))>
    Public Sub PartiesAreListedPickedAddedChangedAndDeleted(ByVal Button As String, ByVal GridName As String, ByVal CountButton As String, ByVal Table As String, ByVal Kind As String)
        ' Class 1, which the shipped row is in, is missing: that row is not valid.
        MasterData.Seed("insert into " & Table & "Class(ClassID,ClassName,ParentID) values(2,'华南',0)",
                        "insert into " & Table & "Class(ClassID,ClassName,ParentID) values(3,'广州',2)")
        ' User rows are named by user name and need a user name and password, so the added and
        ' shipped names differ for that table.
        Dim IsUser As Boolean = Table = "User"
        Dim Seen As New List(Of String)
        MasterData.Open(Of Form)(Button,
            Sub(w)
                Dim Grid As DataGridView = Find(w, GridName)
                Dim Tree As TreeView = Find(w, "ClassTreeView")
                Assert.EndsWith("-ZS8进销存管理系统-ZS8进销存管理软件", w.Text)
                Seen.Add(MasterData.TreeText(Tree))
                Find(w, "AddButton").PerformClick()
                Dim Chooser As ComboBox = Find(w, "ClassComboBox")
                ' The indented 广州 line is the child class seeded under 华南, and the new row goes
                ' into it.
                Chooser.SelectedIndex = Chooser.FindStringExact("  ┗广州")
                If IsUser Then
                    Find(w, "UserNameTextBox").Text = "wang"
                    Find(w, "PasswordTextBox").Text = "abc123"
                End If
                Find(w, "NameTextBox").Text = "王记"
                Find(w, "LevelTextBox").Text = "2"
                Find(w, "TelephoneTextBox").Text = "020-1234"
                Find(w, "SubmitButton").PerformClick()
                ' Picking 广州 in the tree, then Show, each list only the added row; the shipped row
                ' appears only after ShowAll, which lists it first.
                Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
                Seen.Add(Names(Grid))
                Find(w, "ShowButton").PerformClick()
                Seen.Add(Names(Grid))
                Find(w, "ShowAllButton").PerformClick()
                Seen.Add(Names(Grid))
                ' The count gives the 共2位 message for the two rows.
                Find(w, CountButton).PerformClick()
                ' After ShowAll, row 1 is the added row; picking it fills ID 2, the chooser's 3,
                ' the name and the telephone.
                MasterData.ClickRow(Grid, 1)
                Seen.Add(Find(w, "IDTextBox").Text & "/" & Chooser.Text & "/" & Find(w, "NameTextBox").Text & "/" & Find(w, "TelephoneTextBox").Text)
                MasterData.Change(w, Grid, 1, "NameTextBox", "王记二店")
                ' Row 0, the shipped row, is picked before Delete, and afterwards only row ID 2
                ' stays, so the delete takes that picked row.
                MasterData.ClickRow(Grid, 0)
                Tree.SelectedNode = Tree.Nodes(0)
                Find(w, "DeleteButton").PerformClick()
            End Sub)
        Dim Shipped As String = If(IsUser, "无名用户", "无名" & Kind)
        Dim Added As String = If(IsUser, "wang", "王记") & "/广州"
        Assert.Equal({"华南|  广州", Added, Added, Shipped & "/," & Added, "2/3/王记/020-1234"}, Seen)
        Assert.Equal({"确定提交该数据？！", "操作成功!", "共2位" & Kind, "确定提交该数据？！", "操作成功!", "确定删除该数据？注意，如果该分类包含子类也将会删除！", "删除成功!"}, Ui.Messages)
        ' The surviving row keeps class 3, level 2 and the telephone, with the changed name.
        Assert.Equal({"2/王记二店/3/2/020-1234"}, MasterData.Rows("select ID, MyName, ClassID, UserLevel, Telephone from " & Table & "Main"))
    End Sub

    <Fact>
    Public Sub AUserNameIsTakenOnce()
        ' Seeds wang, so WANG is refused as taken while li, added with no class chosen, passes
        ' after the class warning; the check ignores case.
        MasterData.Seed("insert into UserMain(ClassID,UserName,UserPassWord,UserLevel,MyName) values(1,'wang','abc',2,'王')")
        MasterData.Open(Of CydeVik.UserManage)("UserManageButton",
            Sub(w)
                For Each Name In {"WANG", "li"}
                    w.AddButton.PerformClick()
                    w.UserNameTextBox.Text = Name
                    w.PasswordTextBox.Text = "abc"
                    w.NameTextBox.Text = "新"
                    w.SubmitButton.PerformClick()
                Next
                w.ShowAllButton.PerformClick()
                ' Rows after ShowAll are 无名用户, wang, li; row 1 keeping its own name wang passes,
                ' but taking row 0's 无名用户 is refused.
                MasterData.Change(w, w.UserDataGridView, 1, "UserNameTextBox", "wang")
                MasterData.Change(w, w.UserDataGridView, 1, "UserNameTextBox", "无名用户")
            End Sub)
        Dim Unclassed As String = "未选择分类！可能会导至该数据无效！是否继续？"
        Assert.Equal({"确定提交该数据？！", Unclassed, "用户名已存在！请重新输入！", "确定提交该数据？！", Unclassed, "操作成功!",
                      "确定提交该数据？！", "操作成功!", "确定提交该数据？！", "用户名已存在！请重新输入！"}, Ui.Messages)
        Assert.Equal({"无名用户", "wang", "li"}, MasterData.Rows("select UserName from UserMain order by ID"))
    End Sub

    <Fact>
    Public Sub UserNameAndPasswordFollowTheirPatterns()
        Dim Refused As New List(Of String)
        MasterData.Open(Of CydeVik.UserManage)("UserManageButton",
            Sub(w)
                Dim Tries = {"wang_1", "1wang", "wa", "Wang2"}.Select(Function(t) (w.UserNameTextBox, t)).Concat(
                            {"abc123", "ab", "abc!", "ABC"}.Select(Function(t) (w.PasswordTextBox, t)))
                For Each Typed In Tries
                    Typed.Item1.Text = Typed.t
                    ' Focusing the box, then the name box, and pumping runs the check on leaving
                    ' it; a new message marks the text as refused.
                    Typed.Item1.Focus()
                    w.NameTextBox.Focus()
                    Ui.Pump()
                    If Ui.Messages.Count > Refused.Count Then Refused.Add(Typed.t)
                Next
            End Sub)
        ' 1wang starts with a digit, wa and ab are too short, abc! has a symbol; Wang2 and ABC
        ' pass, so capitals are allowed.
        Assert.Equal({"1wang", "wa", "ab", "abc!"}, Refused)
        Assert.Equal({"英文开头,3-20位英文和数字或下划线!", "英文开头,3-20位英文和数字或下划线!", "3-20位英文数字或下划线!", "3-20位英文数字或下划线!"}, Ui.Messages)
    End Sub
End Class
