Imports System.Reflection

''' <summary>
''' The eight exports to Excel, each from its window as opened from the main window; the sheet is
''' read from the file the Excel stand-in writes when the export makes it visible.
''' </summary>
Public Class ExcelTests
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "CydeVik.ExcelTests")
    ''' <summary>Config row 1 of the shipped database, as titles and footers show it.</summary>
    Private Const Company As String = "ZS8进销存管理系统"
    Private Const Contact As String = Company & "  电话：13000000000 地址：中国广东"
    Private ReadOnly Dated As String = "（日期：" & Now.ToString("yyyy-MM-dd") & "）"

    Public Sub New()
        Ui.Fresh()
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        Environment.SetEnvironmentVariable("EXCEL_DIR", Folder)
    End Sub

    ''' <summary>
    ''' Two products of one class (stock 10 at 2.5 and 4 at 2), taken in once (4 and 3) and out
    ''' once (2 at 3.5 and 1 at 3), yesterday.
    ''' </summary>
    Private Sub Stock()
        Dim Db As New CydeVik.ClassData
        Dim Yesterday As Date = Now.AddDays(-1)
        Db.OpenDB()
        Db.ExecuteCommandEx("insert into ProductClass (ClassName, ParentID) values ('饮料', 0)")
        For Each p In {({"690001", "可乐", 2.5, 3.5, 10}), ({"690002", "雪碧", 2, 3, 4})}
            Db.ExecuteCommandEx("insert into ProductMain (Barcode, ClassID, MyName, Brand, Model, Standard, MyDescribe, PackageNum, Unit, PriceIn, PriceOut, PriceOutVip, PriceWholeSale, PriceWholeSale2, PriceWholeSale3, StoreNum, NormalStoreNum, RecordTime, IsValid) values (?, 1, ?, '百事', '罐装', '330ml', '冰镇', 24, '瓶', ?, ?, ?, ?, ?, ?, ?, 5, ?, 1)",
                                Param(p(0)), Param(p(1)), Param(p(2)), Param(p(3)), Param(p(3)), Param(p(3)), Param(p(3)), Param(p(3)), Param(p(4)), Param(Yesterday))
        Next
        Db.ExecuteCommandEx("insert into ProductInList (CreatorID, SupplierID, RecordTime, MyDescribe) values (1, 1, ?, '')", Param(Yesterday))
        Db.ExecuteCommandEx("insert into ProductOutList (CreatorID, SellerID, RecordTime, MyDescribe) values (1, 1, ?, '')", Param(Yesterday))
        For Each r In {({1, 2.5, 4, 3.5, 2}), ({2, 2, 3, 3, 1})}
            Db.ExecuteCommandEx("insert into ProductIn (ProductID, InPrice, InNum, ProductInListID, RecordTime, IsValid, MyDescribe) values (?, ?, ?, 1, ?, 1, ' ')", Param(r(0)), Param(r(1)), Param(r(2)), Param(Yesterday))
            Db.ExecuteCommandEx("insert into ProductOut (ProductID, OutPrice, OutNum, ProductOutListID, RecordTime, IsValid, MyDescribe) values (?, ?, ?, 1, ?, 1, ' ')", Param(r(0)), Param(r(3)), Param(r(4)), Param(Yesterday))
        Next
        Db.CloseDB()
    End Sub

    ''' <summary>The program's own OleDbParameter (by name it is ambiguous with Mono's here).</summary>
    Private Shared Function Param(ByVal Value As Object) As Object
        Param = Activator.CreateInstance(GetType(CydeVik.ClassData).Assembly.GetType("System.Data.OleDb.OleDbParameter"))
        Param.Value = Value
    End Function

    ''' <summary>
    ''' Signs in, opens the window of T by the main window's button, runs Work on it with the
    ''' message boxes answered, closes it and returns the grid's header line and row lines.
    ''' </summary>
    Private Function Export(Of T As Form)(ByVal Button As Func(Of CydeVik.MainManage, Button), ByVal Work As Action(Of T), ByVal Grid As Func(Of T, DataGridView)) As List(Of String)
        Dim Main = Ui.SignIn("admin", "123")
        Dim Lines As New List(Of String)
        Dim Run = Function(f As Form) As Boolean
                      If TypeOf f IsNot T Then Return False
                      Work(f)
                      Dim g = Grid(f)
                      Lines.Add(String.Join(vbTab, g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
                      For Each r As DataGridViewRow In g.Rows
                          Lines.Add(String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString)))
                      Next
                      f.Close()
                      Return True
                  End Function
        Main.MainTabControl.SelectedTab = Button(Main).Parent
        Ui.Answering(Sub() Button(Main).PerformClick(), OnForm:=Run)
        ' A window opened by Show, not ShowDialog, is still open here.
        Dim Shown = Application.OpenForms.OfType(Of T).FirstOrDefault
        If Shown IsNot Nothing Then Ui.Answering(Sub() Run(Shown))
        Return Lines
    End Function

    ''' <summary>Clicks a show button (with the date filter off where there is one), then Excel.</summary>
    Private Shared Sub ShowAndExport(ByVal Show As Button, ByVal Excel As Button, Optional ByVal ByDate As CheckBox = Nothing)
        If ByDate IsNot Nothing Then ByDate.Checked = False
        Show.PerformClick()
        Excel.PerformClick()
    End Sub

    ''' <summary>Scans both barcodes (typed, then Enter, as the scanner does), then clicks Excel.</summary>
    Private Shared Sub ScanAndExport(ByVal Box As TextBox, ByVal Excel As Button)
        For Each Code In {"690001", "690002"}
            Box.Text = Code
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {New KeyPressEventArgs(ControlChars.Cr)})
        Next
        Excel.PerformClick()
    End Sub

    ''' <summary>
    ''' The one sheet written, named after the company, Name and the day, starts with the title
    ''' and holds the header line, every grid row and, after them, the footer.
    ''' </summary>
    Private Sub AssertSheet(ByVal Name As String, ByVal Title As String, ByVal Lines As List(Of String), ByVal Footer As String, Optional ByVal Rows As Integer = 2)
        Dim File As String = IO.Path.Combine(Folder, Company & Name & Now.ToString("yyyyMMdd") & ".txt")
        Assert.Equal({File}, IO.Directory.GetFiles(Folder))
        Dim Text As String = IO.File.ReadAllText(File)
        Assert.StartsWith("""" & Title, Text)
        Assert.Equal(1 + Rows, Lines.Count)
        For Each l In Lines
            Assert.Contains(vbLf & l & vbLf, Text)
        Next
        Assert.Contains(Footer, Text.Substring(Text.IndexOf(vbLf & Lines.Last & vbLf)))
    End Sub

    <Fact>
    Public Sub UserManageExportsTheUsers()
        Dim Lines = Export(Of CydeVik.UserManage)(Function(m) m.UserManageButton, Sub(w) ShowAndExport(w.ShowAllButton, w.ExcelButton), Function(w) w.UserDataGridView)
        AssertSheet("用户表", Company & "用户表" & Dated, Lines, "用户总数：1 位 " & vbLf & vbLf & Contact, Rows:=1)
    End Sub

    <Fact>
    Public Sub SellerManageExportsTheSellers()
        Dim Lines = Export(Of CydeVik.SellerManage)(Function(m) m.SellerManageButton, Sub(w) ShowAndExport(w.ShowAllButton, w.ExcelButton), Function(w) w.SellerDataGridView)
        AssertSheet("代理商表", Company & "代理商表" & Dated, Lines, "代理商总数：1 位 " & vbLf & vbLf & Contact, Rows:=1)
    End Sub

    <Fact>
    Public Sub SupplierManageExportsTheSuppliers()
        Dim Lines = Export(Of CydeVik.SupplierManage)(Function(m) m.SupplierManageButton, Sub(w) ShowAndExport(w.ShowAllButton, w.ExcelButton), Function(w) w.SupplierDataGridView)
        AssertSheet("供应商表", Company & "供应商表" & Dated, Lines, "供应商总数：1 位 " & vbLf & vbLf & Contact, Rows:=1)
    End Sub

    <Fact>
    Public Sub ProductManageExportsTheProductsWithTheirStockValue()
        Stock()
        Dim Lines = Export(Of CydeVik.ProductManage)(Function(m) m.ProductManageButton, Sub(w) ShowAndExport(w.ShowAllButton, w.ExcelButton), Function(w) w.ProductDataGridView)
        AssertSheet("产品表", Company & "产品表" & Dated, Lines, "共 2 种  14 件    总价格为 ￥33.00 元  大写：叁拾叁元" & vbLf & vbLf & Contact)
    End Sub

    <Fact>
    Public Sub ProductInExportsTheStockInList()
        Stock()
        Dim Lines = Export(Of CydeVik.ProductIn)(Function(m) m.ProductInButton, Sub(w) ScanAndExport(w.ByBarcodeTextBox, w.ExcelButton), Function(w) w.ProductInDataGridView)
        AssertSheet("入库单", vbLf & Company & "入库单" & vbLf & "单号：I-" & Now.Year & "-________", Lines, "共 2 种  2 件    总价格为 ￥4.50 元  大写：肆元伍角" & vbLf & "白单(存根)")
    End Sub

    <Fact>
    Public Sub ProductInManageExportsTheStockInRecords()
        Stock()
        Dim Lines = Export(Of CydeVik.ProductInManage)(Function(m) m.ProductInManageButton, Sub(w) ShowAndExport(w.ShowButton, w.ExcelButton, w.ByDateCheckBox), Function(w) w.ProductInDataGridView)
        AssertSheet("入库单", vbLf & Company & "入库单" & vbLf & "单号：I-" & Now.Year & "-________", Lines, "共 2 种  7 件    总价格为 ￥16.00 元  大写：壹拾陆元" & vbLf & "白单(存根)")
    End Sub

    <Fact>
    Public Sub ProductOutExportsTheStockOutList()
        Stock()
        Dim Lines = Export(Of CydeVik.ProductOut)(Function(m) m.ProductOutButton, Sub(w) ScanAndExport(w.ByBarcodeTextBox, w.ExcelButton), Function(w) w.ProductOutDataGridView)
        AssertSheet("出库单", vbLf & Company & "出库单" & vbLf & "单号：O-" & Now.Year & "-________", Lines, "共 2 种  2 件    总价格为 ￥6.50 元  大写：陆元伍角" & vbLf & "白单(存根)")
    End Sub

    <Fact>
    Public Sub ProductOutManageExportsTheStockOutRecords()
        Stock()
        Dim Lines = Export(Of CydeVik.ProductOutManage)(Function(m) m.ProductOutManageButton, Sub(w) ShowAndExport(w.ShowButton, w.ExcelButton, w.ByDateCheckBox), Function(w) w.ProductOutDataGridView)
        AssertSheet("出库单", vbLf & Company & "出库单" & vbLf & "单号：O-" & Now.Year & "-________", Lines, "共 2 种  3 件    总价格为 ￥10.00 元  大写：壹拾元" & vbLf & "白单(存根)")
    End Sub
End Class
