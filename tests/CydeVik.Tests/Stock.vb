Imports System.Reflection

''' <summary>
''' Products to stock, read-backs from the database, and the user's clicks, double-clicks and keys
''' on the stock windows.
''' </summary>
Public Module Stock
    ''' <summary>
    ''' Adds a valid product of class 饮料; returns its ID. The first one also makes the class 饮料
    ''' and a class 默认 for the users, suppliers and dealers the database comes with.
    ''' </summary>
    Public Function AddProduct(ByVal Barcode As String, ByVal Name As String, ByVal PriceIn As Double, ByVal PriceOut As Double, ByVal StoreNum As Double) As Integer
        If Value("select count(*) from ProductClass") = "0" Then
            For Each Table In {"ProductClass", "UserClass", "SupplierClass", "SellerClass"}
                Execute("insert into " & Table & " (ClassName,ParentID) values (?,0)", If(Table = "ProductClass", "饮料", "默认"))
            Next
        End If
        Execute("insert into ProductMain (ClassID,Barcode,MyName,Brand,Model,Standard,Unit,StoreNum,PriceIn,PriceWholeSale,PriceWholeSale2,PriceWholeSale3,PriceOut,PriceOutVip,MyDescribe,RecordTime,IsValid) values (1,?,?,'牌','型','规','瓶',?,?,?,?,?,?,?,'描述',Now(),1)",
                Barcode, Name, StoreNum, PriceIn, PriceOut - 1, PriceOut - 2, PriceOut - 3, PriceOut, PriceOut - 0.5)
        Return CInt(Value("select max(ID) from ProductMain"))
    End Function

    ''' <summary>Runs SQL with ? parameters through the program's ClassData and its own OleDb types.</summary>
    Public Sub Execute(ByVal Sql As String, ByVal ParamArray Values() As Object)
        Dim ParameterType As Type = GetType(CydeVik.ClassData).Assembly.GetType("System.Data.OleDb.OleDbParameter")
        Dim Parameters As Array = Array.CreateInstance(ParameterType, Values.Length)
        For i = 0 To Values.Length - 1
            Dim p As Object = Activator.CreateInstance(ParameterType)
            p.Value = Values(i)
            Parameters.SetValue(p, i)
        Next
        Dim Db As Object = New CydeVik.ClassData
        Db.OpenDB()
        Assert.True(Db.ExecuteCommandEx(Sql, Parameters))
        Db.CloseDB()
    End Sub

    ''' <summary>The first column of the first row the query returns, as text.</summary>
    Public Function Value(ByVal Sql As String) As String
        Dim Db As New CydeVik.ClassData
        Db.OpenDB()
        Value = Db.ExecuteScalar(Sql)
        Db.CloseDB()
    End Function

    ''' <summary>
    ''' Opens 商品入库 or 商品出库 by the main window's button (ProductInButton, ProductOutButton)
    ''' and lists one of each barcode by the barcode box and Enter.
    ''' </summary>
    Public Function Open(ByVal Main As CydeVik.MainManage, ByVal Opener As String, ByVal ParamArray Barcodes() As String) As Form
        MasterData.Find(Main, Opener).PerformClick()
        Dim Window As Form = If(Opener = "ProductInButton", CObj(CydeVik.My.Forms.ProductIn), CydeVik.My.Forms.ProductOut)
        Dim Box = MasterData.Find(Window, "ByBarcodeTextBox")
        For Each Barcode In Barcodes
            Box.Text = Barcode
            Ui.Answering(Sub() Enter(Box))
        Next
        Return Window
    End Function

    ''' <summary>Saves a list opened by Open, declining the printout, and closes the window.</summary>
    Public Sub SaveList(ByVal Main As CydeVik.MainManage, ByVal Opener As String, ByVal ParamArray Barcodes() As String)
        Dim Window = Open(Main, Opener, Barcodes)
        Ui.Answering(Sub() MasterData.Find(Window, If(Opener = "ProductInButton", "InSubmitButton", "OutSubmitButton")).PerformClick(), "OK;OK;No;Yes")
        Window.Close()
    End Sub

    ''' <summary>The rows of a grid, each as the given cells run together, space between rows.</summary>
    Public Function Shown(ByVal Grid As DataGridView, ByVal ParamArray Columns() As String) As String
        Return String.Join(" ", Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Concat(Columns.Select(Function(c) r.Cells(c).Value))))
    End Function

    ''' <summary>Raises a control's event as the user's action would, through its On... method.</summary>
    Public Sub Fire(ByVal Target As Control, ByVal Method As String, ByVal e As EventArgs)
        Dim t As Type = Target.GetType
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly, Nothing, {e.GetType}, Nothing)
            t = t.BaseType
        End While
        m.Invoke(Target, {e})
    End Sub

    ''' <summary>Double-clicks row Row of a grid.</summary>
    Public Sub DoubleClick(ByVal Grid As DataGridView, ByVal Row As Integer)
        Grid.CurrentCell = Grid.Rows(Row).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        Fire(Grid, "OnCellDoubleClick", New DataGridViewCellEventArgs(Grid.CurrentCell.ColumnIndex, Row))
        Fire(Grid, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 10, 30, 0))
    End Sub

    ''' <summary>Selects row Row of a grid.</summary>
    Public Sub Pick(ByVal Grid As DataGridView, ByVal Row As Integer)
        Grid.CurrentCell = Grid.Rows(Row).Cells(1)
    End Sub

    ''' <summary>Presses a key in a window that previews its keys.</summary>
    Public Sub Press(ByVal Window As Form, ByVal Key As Keys)
        Fire(Window, "OnKeyUp", New KeyEventArgs(Key))
    End Sub

    ''' <summary>Types Enter in a text box.</summary>
    Public Sub Enter(ByVal Box As TextBox)
        Fire(Box, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>
    ''' An answer for Ui.Answering that acts on each window of type T, after the timer's tick,
    ''' so that the message boxes it brings up are answered too.
    ''' </summary>
    Public Function Dialog(Of T As Form)(ByVal Act As Action(Of T)) As Func(Of Form, Boolean)
        Return Function(f)
                   If Not TypeOf f Is T Then Return False
                   f.BeginInvoke(Sub() Act(DirectCast(f, T)))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' An answer that enters price and quantity in the line dialog T (ProductInMsgbox or
    ''' ProductOutMsgbox) and submits, after noting what it showed in Shown; a dialog still open
    ''' then (its warning answered Cancel) is cancelled.
    ''' </summary>
    Public Function Line(Of T As Form)(ByVal Price As String, ByVal Num As String, Optional ByVal Shown As List(Of String) = Nothing) As Func(Of Form, Boolean)
        Return Dialog(Of T)(Sub(d)
                                Dim PriceBox = d.Controls.OfType(Of TextBox).First(Function(b) b.Name.StartsWith("Price"))
                                Dim NumBox = d.Controls.OfType(Of TextBox).First(Function(b) b.Name.EndsWith("NumTextBox"))
                                If Shown IsNot Nothing Then Shown.Add(MasterData.Find(d, "NameLabel").Text & " " & PriceBox.Text & " " & NumBox.Text)
                                If Price <> "" Then PriceBox.Text = Price
                                NumBox.Text = Num
                                MasterData.Find(d, "SubmitButton").PerformClick()
                                If d.Visible Then MasterData.Find(d, "CancleButton").PerformClick()
                            End Sub)
    End Function

    ''' <summary>An answer for Ui.Answering that cancels the print dialog.</summary>
    Public Function NoPrint(ByVal f As Form) As Boolean
        If f.GetType.Name <> "DialogForm" Then Return False
        f.DialogResult = DialogResult.Cancel
        Return True
    End Function

    ''' <summary>
    ''' Disposes the program's windows, hidden dialogs too: Mono's finalizer fails on a dialog whose
    ''' owner is gone and stops the test run.
    ''' </summary>
    Public Sub CloseWindows()
        Dim Forms As Object = CydeVik.My.Forms
        For Each Field In Forms.GetType.GetFields.Where(Function(x) GetType(Form).IsAssignableFrom(x.FieldType))
            Dim Window As Form = Field.GetValue(Forms)
            If Window IsNot Nothing Then Window.Dispose()
        Next
    End Sub
End Module

''' <summary>
''' Tests of the stock windows start on a fresh database with 可乐 (bought at 2, sold at 3, 10 in
''' stock) and 雪碧 (2.5, 3.5, 5 in stock), signed in as admin, and end with every window disposed.
''' </summary>
Public MustInherit Class StockTests
    Implements IDisposable

    Protected ReadOnly Main As CydeVik.MainManage
    Protected ReadOnly Cola, Sprite As Integer

    Public Sub New()
        Ui.Fresh()
        Cola = Stock.AddProduct("6901", "可乐", 2, 3, 10)
        Sprite = Stock.AddProduct("6902", "雪碧", 2.5, 3.5, 5)
        Main = Ui.SignIn("admin", "123")
        Ui.Messages.Clear()
    End Sub

    ''' <summary>A product's stock, as text.</summary>
    Protected Function StoreNum(ByVal ID As Integer) As String
        Return Stock.Value("select StoreNum from ProductMain where ID=" & ID)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Stock.CloseWindows()
    End Sub
End Class
