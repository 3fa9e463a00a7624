Imports System.Reflection

''' <summary>
''' Opens the master-data windows from the main window as a user does, and acts in them.
''' </summary>
Public Module MasterData
    ''' <summary>
    ''' Signs in as admin and clicks the named main-window button on its tab, then runs Work in the
    ''' window it opens, and disposes of it. In a modal window Work is posted, so that the
    ''' answering timer goes on ticking meanwhile, and its failure is raised here. The message
    ''' boxes are answered by Answers.
    ''' </summary>
    Public Sub Open(Of T As Form)(ByVal Button As String, ByVal Work As Action(Of T), Optional ByVal Answers As String = "OK,Yes,确定,是")
        Dim Main = Ui.SignIn("admin", "123")
        Dim Clicked As Button = Find(Main, Button)
        Main.MainTabControl.SelectedTab = CType(Clicked.Parent, TabPage)
        Ui.Messages.Clear()
        Dim Window As T = Nothing
        Dim Failure As Exception = Nothing
        Ui.Answering(Sub() Clicked.PerformClick(), Answers,
                     Function(f)
                         If Window IsNot Nothing OrElse Not TypeOf f Is T OrElse Not f.Modal Then Return False
                         Window = f
                         f.BeginInvoke(Sub()
                                           Try
                                               Work(Window)
                                           Catch ex As Exception
                                               Failure = ex
                                           End Try
                                           f.Close()
                                       End Sub)
                         Return True
                     End Function)
        If Window Is Nothing Then
            Window = Application.OpenForms.OfType(Of T).Single
            Ui.Answering(Sub() Work(Window), Answers)
        End If
        Window.Dispose()
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>A window's control by its name, for late-bound use.</summary>
    Public Function Find(ByVal Window As Control, ByVal Name As String) As Object
        Return Window.Controls.Find(Name, True).Single
    End Function

    ''' <summary>Clicks a grid row as the mouse would: it becomes current, then MouseClick.</summary>
    Public Sub ClickRow(ByVal Grid As DataGridView, ByVal Row As Integer)
        Grid.CurrentCell = Grid.Rows(Row).Cells(0)
        Dim Cell As Drawing.Rectangle = Grid.GetCellDisplayRectangle(0, Row, False)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {New MouseEventArgs(MouseButtons.Left, 1, Cell.X + 2, Cell.Y + 2, 0)})
    End Sub

    ''' <summary>Clicks a row of the grid, then Change, sets one field and submits.</summary>
    Public Sub Change(ByVal w As Form, ByVal Grid As DataGridView, ByVal Row As Integer, ByVal Field As String, ByVal Value As String)
        ClickRow(Grid, Row)
        Find(w, "ChangeButton").PerformClick()
        Find(w, Field).Text = Value
        Find(w, "SubmitButton").PerformClick()
    End Sub

    ''' <summary>The tree as names joined by |, each indented two spaces a level.</summary>
    Public Function TreeText(ByVal Tree As TreeView) As String
        Dim Lines As New List(Of String)
        Dim Walk As Action(Of TreeNodeCollection, String) = Sub(Nodes, Indent)
                                                               For Each n As TreeNode In Nodes
                                                                   Lines.Add(Indent & n.Text)
                                                                   Walk(n.Nodes, Indent & "  ")
                                                               Next
                                                           End Sub
        Walk(Tree.Nodes, "")
        Return String.Join("|", Lines)
    End Function

    ''' <summary>Runs SQL on the program's database, to set up what a test starts from.</summary>
    Public Sub Seed(ByVal ParamArray Sql() As String)
        Dim Data As New CydeVik.ClassData
        Assert.True(Data.OpenDB())
        For Each s In Sql
            Assert.True(Data.ExecuteCommand(s), s)
        Next
        Data.CloseDB()
    End Sub

    ''' <summary>The rows of a query, each as its values joined by /.</summary>
    Public Function Rows(ByVal Sql As String) As IEnumerable(Of String)
        Dim Data As New CydeVik.ClassData
        Data.OpenDB()
        Rows = Data.GetDataSetNoName(Sql).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) String.Join("/", r.ItemArray)).ToList
        Data.CloseDB()
    End Function
End Module

''' <summary>
''' Jobs 13-16: the four class windows, each with its tree, add, edit through the parent chooser
''' and delete, which takes the subclasses too; then the rule that a class can't move below itself.
''' </summary>
Public Class ClassWindowTests
    Public Sub New()
        Ui.Fresh()
    End Sub

    ''' <summary>Each class window's button in the main window, and its table.</summary>
    Public Shared ReadOnly Windows As Object()() = {
        New Object() {"ProductClassManageButton", "ProductClass"}, New Object() {"SellerClassManageButton", "SellerClass"},
        New Object() {"SupplierClassManageButton", "SupplierClass"}, New Object() {"UserClassManageButton", "UserClass"}}

    Private Sub Add(ByVal w As Form, ByVal Name As String)
        Find(w, "AddButton").PerformClick()
        Find(w, "ClassNameTextBox").Text = Name
        Find(w, "ClassSubmitButton").PerformClick()
    End Sub

    ''' <summary>Picks a class in the tree, then Edit, and its new parent in the chooser.</summary>
    Private Sub MoveUnder(ByVal w As Form, ByVal Node As TreeNode, ByVal Parent As String)
        Find(w, "ClassTreeView").SelectedNode = Node
        Find(w, "EditButton").PerformClick()
        Find(w, "ParentIDSetCheckBox").Checked = True
        Dim Chooser As ComboBox = Find(w, "ClassComboBox")
        Chooser.SelectedIndex = Chooser.FindStringExact(Parent)
        Find(w, "ClassSubmitButton").PerformClick()
    End Sub

    <Theory>
    <MemberData(NameOf(Windows))>
    Public Sub ClassesAreAddedMovedAndDeleted(ByVal Button As String, ByVal Table As String)
        Dim Tree As String = ""
        MasterData.Open(Of Form)(Button,
            Sub(w)
                Dim Nodes As TreeNodeCollection = Find(w, "ClassTreeView").Nodes
                Add(w, "饮料")
                Add(w, "茶")
                Add(w, "绿茶")
                MoveUnder(w, Nodes(2), "┣茶")
                MoveUnder(w, Nodes(1), "┣饮料")
                Tree = MasterData.TreeText(Find(w, "ClassTreeView"))
                Find(w, "ClassTreeView").SelectedNode = Nodes(0).Nodes(0)
                Find(w, "DeleteButton").PerformClick()
                Assert.Equal("饮料", MasterData.TreeText(Find(w, "ClassTreeView")))
            End Sub)
        Assert.Equal("饮料|  茶|    绿茶", Tree)
        Assert.Equal({"饮料/0"}, MasterData.Rows("select ClassName, ParentID from " & Table))
        Assert.Equal(Enumerable.Repeat({"确定提交该数据？！", "操作成功!"}, 5).SelectMany(Function(x) x).Concat({"确定删除该数据？注意，如果该分类包含子类也将会删除！", "删除成功!"}), Ui.Messages)
    End Sub

    <Theory>
    <MemberData(NameOf(Windows))>
    Public Sub AClassCannotMoveBelowItself(ByVal Button As String, ByVal Table As String)
        MasterData.Seed("insert into " & Table & "(ClassName,ParentID) values('饮料',0)",
                        "insert into " & Table & "(ClassName,ParentID) values('茶',1)",
                        "insert into " & Table & "(ClassName,ParentID) values('绿茶',2)")
        MasterData.Open(Of Form)(Button,
            Sub(w)
                Dim Nodes As TreeNodeCollection = Find(w, "ClassTreeView").Nodes
                MoveUnder(w, Nodes(0), "    ┗绿茶")
                MoveUnder(w, Nodes(0), "┗饮料")
                MoveUnder(w, Nodes(0).Nodes(0).Nodes(0), "┗饮料")
            End Sub)
        Assert.Equal({"确定提交该数据？！", "不充许当前设置的父类在子类中！",
                      "确定提交该数据？！", "不能把自已做为父类或子类！",
                      "确定提交该数据？！", "操作成功!"}, Ui.Messages)
        Assert.Equal({"0", "1", "1"}, MasterData.Rows("select ParentID from " & Table & " order by ClassID"))
    End Sub
End Class
