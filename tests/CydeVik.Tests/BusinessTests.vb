Imports System.IO

''' <summary>
''' Business mode: config.xml says Business, and the program works against the SQL Server
''' stand-in (stubs/SqlServer), started for each test on a free port with a new data folder.
''' </summary>
Public Class BusinessTests
    Implements IDisposable

    ''' <summary>
    ''' Set once in the constructor to the number the OS handed to a probe listener; it goes both to
    ''' the server's --port argument and into config.xml, so the program connects where the server
    ''' listens.
    ''' </summary>
    Private ReadOnly Port As Integer
    ''' <summary>
    ''' Read when the instance is built, before any test changes it, so Dispose can put the shared
    ''' connection string back for the next test.
    ''' </summary>
    Private ReadOnly ConnectStringBefore As String = CydeVik.Modcon.ConnectString
    ''' <summary>
    ''' A new folder name for each instance, passed to the server as --data and deleted with all its
    ''' contents in Dispose; the restore tests keep their .bak files here so they go with it.
    ''' </summary>
    Private ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "cydevik-sql-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly Server As Process

    ''' <summary>
    ''' xUnit builds one instance per test, so each test gets its own server process, port and data
    ''' folder. Ui.Fresh runs first, the server starts next, and config.xml is written last so it
    ''' names the port now in use.
    ''' </summary>
    Public Sub New()
        Ui.Fresh()
        ' Port 0 lets the OS pick a free port; LocalEndpoint holds the number after Start, and
        ' Stop frees it for the server to bind.
        Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Probe.Start()
        Port = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
        Probe.Stop()
        ' Relative to the test's output folder: five levels up, then into the server project's
        ' net48 build output.
        Dim Exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/SqlServer/bin/Debug/net48/SqlServer.exe"))
        ' Run through mono; UseShellExecute must be False for output to be redirected, and the
        ' redirect lets the next line wait for the server.
        Server = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ --port " & Port & " --data """ & DataFolder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The stand-in says where it listens once it does.
        Server.StandardOutput.ReadLine()
        ' The address uses the "host,port" form that SqlClient reads as a TCP port; the register
        ' code is left empty, which is why SignIn expects the registration window.
        File.WriteAllText(Path.Combine(Ui.StartupFolder, "config.xml"), "<?xml version=""1.0""?><Config><SoftVersion>Business</SoftVersion><DatabaseAddress>127.0.0.1," & Port & "</DatabaseAddress><DatabaseName>ShopData</DatabaseName><DatabaseUser>sa</DatabaseUser><DatabasePassword></DatabasePassword><RegisterCode></RegisterCode><IsConfig>Yes</IsConfig></Config>")
    End Sub

    ''' <summary>
    ''' Disposes the open windows and the dialogs' default instances, which closing only hides, and
    ''' stops the stand-in.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the list first, since disposing a form removes it from OpenForms while the
        ' loop walks it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        CydeVik.My.Forms.RegisterInfo = Nothing
        CydeVik.My.Forms.DatabaseConfig = Nothing
        CydeVik.My.Forms.ProductInManage = Nothing
        ' Pooled connections would otherwise still point at this port after its server is gone;
        ' they are cleared before the process is killed.
        SqlClient.SqlConnection.ClearAllPools()
        ' WaitForExit lets the process end and let go of its files before the data folder is
        ' deleted recursively.
        Server.Kill()
        Server.WaitForExit()
        Directory.Delete(DataFolder, True)
        CydeVik.Modcon.ConnectString = ConnectStringBefore
    End Sub

    ''' <summary>
    ''' Starts the Login window, where the unregistered copy first shows RegisterInfo; its 取消
    ''' goes on. Then signs in as admin / 123.
    ''' </summary>
    Private Function SignIn() As CydeVik.MainManage
        ' The handler returns False for any other form; for RegisterInfo it records the label text
        ' first, so tests find it at Ui.Messages(0), then presses TryButton.
        Ui.Answering(Sub() CydeVik.My.Forms.Login.Show(), OnForm:=Function(f)
                                                                      Dim Registration = TryCast(f, CydeVik.RegisterInfo)
                                                                      If Registration Is Nothing Then Return False
                                                                      Ui.Messages.Add(Registration.RegisterInfoLabel.Text)
                                                                      Registration.TryButton.PerformClick()
                                                                      Return True
                                                                  End Function)
        Return Ui.SignIn("admin", "123")
    End Function

    ''' <summary>
    ''' Answers the file dialogs that come up, in turn: the next path is typed into the file name
    ''' box and Save or Open pressed; Nothing presses Cancel.
    ''' </summary>
    Private Shared Function FileDialogs(ByVal ParamArray Paths() As String) As Func(Of Form, Boolean)
        ' The queue is captured by the returned function, so each file dialog takes the next path
        ' in order; once it is empty the function returns False and leaves the dialog alone.
        Dim Left As New Queue(Of String)(Paths)
        Return Function(f)
                   ' The dialog's buttons and name box sit inside nested containers, so the whole
                   ' control tree is gathered recursively.
                   Dim All As New List(Of Control)
                   Dim Collect As Action(Of Control) = Sub(c)
                                                           All.Add(c)
                                                           For Each Child As Control In c.Controls
                                                               Collect(Child)
                                                           Next
                                                       End Sub
                   Collect(f)
                   ' A form without a Cancel button is taken as not a file dialog.
                   Dim Cancel = All.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Cancel")
                   If Cancel Is Nothing OrElse Left.Count = 0 Then Return False
                   Dim Chosen As String = Left.Dequeue()
                   If Chosen Is Nothing Then
                       Cancel.PerformClick()
                   Else
                       ' The exact-type check skips ComboBox subclasses, and DropDown style picks
                       ' the editable name box over drop-down-list boxes.
                       All.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Chosen
                       All.OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
                   End If
                   Return True
               End Function
    End Function

    ''' <summary>Brings up the main window's page that holds the button, and presses it.</summary>
    Private Shared Sub Press(ByVal Button As Button)
        ' The button must sit on a TabPage; if none is found Page becomes Nothing and Page.Parent
        ' throws.
        Dim Page As Control = Button
        Do Until TypeOf Page Is TabPage
            Page = Page.Parent
        Loop
        ' The tab is selected first because PerformClick does nothing unless the button can be
        ' selected, which needs its page shown.
        CType(Page.Parent, TabControl).SelectedTab = Page
        Button.PerformClick()
    End Sub

    <Fact>
    Public Sub AdministratorSignsInAgainstTheServer()
        Dim Main = SignIn()
        Assert.NotNull(Main)
        Assert.StartsWith("您好，软件属于未注册状态", Ui.Messages(0))
        ' After the registration text come the two sign-in messages, in that order.
        Assert.Equal({"恭喜你已成功登录", "欢迎进入系统!"}, Ui.Messages.Skip(1))
        Assert.True(CydeVik.Modcon.SoftVersion)
        Assert.Equal("主面板-ZS8进销存管理系统-ZS8进销存管理软件", Main.Text)
        Assert.True(Main.DatabaseConfigToolStripMenuItem.Available)
    End Sub

    <Fact>
    Public Sub DatabaseConfigTestsAndSavesTheSettings()
        Dim Main = SignIn()
        Ui.Messages.Clear()
        ' Starts True so the assertion fails if the handler never met a DatabaseConfig form.
        Dim AddressShown As Boolean = True
        ' The form's own buttons show message boxes, so they are pressed after the timer's tick.
        Ui.Answering(Sub() Press(Main.DatabaseConfigButton), OnForm:=Function(f)
                                                                                 Dim Settings = TryCast(f, CydeVik.DatabaseConfig)
                                                                                 If Settings Is Nothing Then Return False
                                                                                 AddressShown = Settings.DatabaseAddressTextBox.Visible
                                                                                 ' Queued rather than run in the handler; the wrong
                                                                                 ' name first gives the failure message, the right
                                                                                 ' one success, then the save.
                                                                                 Settings.BeginInvoke(Sub()
                                                                                                          Settings.DatabaseNameTextBox.Text = "NoSuchShop"
                                                                                                          Settings.TestConnectButton.PerformClick()
                                                                                                          Settings.DatabaseNameTextBox.Text = "ShopData"
                                                                                                          Settings.TestConnectButton.PerformClick()
                                                                                                          Settings.SaveButton.PerformClick()
                                                                                                      End Sub)
                                                                                 Return True
                                                                             End Function)
        Assert.False(AddressShown)
        Assert.Equal({"连接失败！", "连接成功！", "保存成功！"}, Ui.Messages)
        Dim Config As String = File.ReadAllText(Path.Combine(Ui.StartupFolder, "config.xml"))
        ' The address field was hidden, yet the save keeps the address with its port.
        Assert.Contains("<DatabaseAddress>127.0.0.1," & Port & "</DatabaseAddress>", Config)
        Assert.Contains("<DatabaseName>ShopData</DatabaseName>", Config)
        Assert.Contains("<IsConfig>Yes</IsConfig>", Config)
    End Sub

    <Fact>
    Public Sub RestoreBringsBackTheBackedUpData()
        Dim Main = SignIn()
        ' Inside DataFolder, so Dispose removes the backup too.
        Dim Bak As String = Path.Combine(DataFolder, "Before.bak")
        Ui.Answering(Sub() Press(Main.DataBaseBackupButton), OnForm:=FileDialogs(Bak))
        Assert.Equal("备份成功！", Ui.Messages.Last)
        ' The company name is changed after the backup, so the restore has something to undo.
        Dim Data As New CydeVik.ClassData
        Data.OpenDB()
        Data.ExecuteCommand("update Config set CompanyName='改过的公司' where ID=1")
        Data.CloseDB()
        ' The closing window offers a backup: taken up, and its file dialog cancelled.
        Ui.Messages.Clear()
        Ui.Answering(Sub() Press(Main.DataBaseRevertButton), OnForm:=FileDialogs(Bak, Nothing))
        Assert.Equal({"该操作将丢失备份数据库以后的所有操作,继续操作吗?", "恢复完成，请重新启动程序！", "退出前是否进行数据库备份？点击 否(N) 可直接退出。"}, Ui.Messages)
        ' The main window is hidden once the restore asks for a restart.
        Assert.False(Main.Visible)
        ' Started again, as the message asks.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        ' Signing in again proves the restored database still opens and reads.
        Assert.Equal("主面板-ZS8进销存管理系统-ZS8进销存管理软件", SignIn().Text)
    End Sub

    <Fact>
    Public Sub AFailedRestoreLeavesTheDatabaseOnline()
        Dim Main = SignIn()
        Dim Bak As String = Path.Combine(DataFolder, "Gone.bak")
        ' An empty file exists so the open dialog accepts the path.
        File.WriteAllText(Bak, "")
        Dim Choose = FileDialogs(Bak)
        ' The file is gone once the dialog has taken it, so the restore itself fails.
        Assert.Throws(Of Exception)(Sub() Ui.Answering(Sub() Press(Main.DataBaseRevertButton), OnForm:=Function(f)
                                                                                                           ' The file is deleted only after Choose has filled
                                                                                                           ' and confirmed the dialog.
                                                                                                           If Not Choose(f) Then Return False
                                                                                                           File.Delete(Bak)
                                                                                                           Return True
                                                                                                       End Function))
        Dim Data As New CydeVik.ClassData
        Assert.True(Data.OpenDB())
        ' The database opens and still holds its original company name, so the failed restore
        ' changed nothing.
        Assert.Equal("ZS8进销存管理系统", Data.ExecuteScalar("select CompanyName from Config where ID=1"))
        Data.CloseDB()
    End Sub

    <Fact>
    Public Sub StockInIsSavedAndReadBackInTheRecords()
        Dim Main = SignIn()
        Dim Data As New CydeVik.ClassData
        Data.OpenDB()
        Data.ExecuteCommand("insert into ProductClass(ClassName,ParentID) values('饮料',0)")
        ' ClassID 1 relies on the class just inserted being the first row in a new database.
        Data.ExecuteCommand("insert into ProductMain(Barcode,ClassID,MyName,Unit,PriceIn,StoreNum,RecordTime,IsValid) values('6901',1,'可乐','瓶',2.5,10,getdate(),1)")
        Data.CloseDB()
        Press(Main.ProductInButton)
        Dim StockIn = CydeVik.My.Forms.ProductIn
        ' The barcode typed and Enter pressed adds one of the product.
        StockIn.ByBarcodeTextBox.Text = "6901"
        ' OnKeyPress is protected, so it is called by reflection; Chr(13) is the Enter key and
        ' raises the box's KeyPress handlers as typing would.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(StockIn.ByBarcodeTextBox, {New KeyPressEventArgs(Chr(13))})
        Assert.Equal(1, StockIn.ProductInDataGridView.Rows.Count)
        Ui.Messages.Clear()
        ' "OK,No" answers the boxes in turn: OK to confirm, No to printing.
        Ui.Answering(Sub() StockIn.InSubmitButton.PerformClick(), "OK,No")
        Assert.Equal({"确定入库？！", "入库成功！", "是否打印入库单？"}, Ui.Messages.Take(3))
        ' The order number ends in 00000001 because the database is new for this test.
        Assert.StartsWith("单号：I-" & Now.Year & "-00000001 入库完成！", Ui.Messages(3))

        Press(Main.ProductInManageButton)
        Dim Records = CydeVik.My.Forms.ProductInManage
        ' Today to tomorrow takes in the record just saved.
        Records.ByDateTimePicker1.Value = Today
        Records.ByDateTimePicker2.Value = Today.AddDays(1)
        Records.ShowButton.PerformClick()
        ' The rows are copied before Close, while the view is still bound.
        Dim Shown As DataTable = CType(Records.ProductInDataGridView.DataSource, DataView).ToTable()
        Records.Close()
        Assert.Equal(1, Shown.Rows.Count)
        Assert.Equal("可乐", Shown.Rows(0)("产品名称"))
        Assert.Equal(1.0, Shown.Rows(0)("入库数量"))
        Assert.Equal(1, Shown.Rows(0)("入库单号"))
        Assert.Equal(Today, CDate(Shown.Rows(0)("入库日期")).Date)
    End Sub

    <Fact>
    Public Sub ServerErrorReachesTheProgramsDatabaseWarning()
        SignIn()
        Ui.Messages.Clear()
        Dim Data As New CydeVik.ClassData
        Data.OpenDB()
        Dim Done As Boolean = True
        ' Inside Ui.Answering because a failed command shows a message box; Done starts True so
        ' the assertion shows ExecuteCommand returned False.
        Ui.Answering(Sub() Done = Data.ExecuteCommand("insert into NoSuchTable(ID) values(1)"))
        Data.CloseDB()
        Assert.False(Done)
        ' The SQLite error text reaches the program's single warning message through the server's
        ' error reply.
        Assert.Contains("no such table: NoSuchTable", Assert.Single(Ui.Messages))
    End Sub
End Class
