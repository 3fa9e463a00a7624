''' <summary>
''' Drives the login window and sign-in through the Ui helpers: what loading writes to config.xml,
''' what each sign-in shows and leaves in Modcon, and which entries are refused. xUnit builds a new
''' instance for each test, so Ui.Fresh runs before every test. Steps that can raise message boxes
''' go through Ui.Answering, and the asserts read the boxes' texts from Ui.Messages in order.
''' </summary>
Public Class LoginTests
    Public Sub New()
        Ui.Fresh()
    End Sub

    <Fact>
    Public Sub LoadCreatesConfigBesideTheProgram()
        Ui.Answering(Sub() CydeVik.My.Forms.Login.Show())
        Dim Config As String = IO.File.ReadAllText(IO.Path.Combine(Ui.StartupFolder, "config.xml"))
        Assert.Contains("<SoftVersion>False</SoftVersion>", Config)
        Assert.Contains("<IsConfig>No</IsConfig>", Config)
        Assert.Empty(Ui.Messages)
        Assert.True(CydeVik.My.Forms.Login.LoginButton.Enabled)
        ' The machine code must be four groups of four word characters joined by hyphens.
        Assert.Matches("^\w{4}-\w{4}-\w{4}-\w{4}$", CydeVik.Modcon.MachineCode)
    End Sub

    <Fact>
    Public Sub AdministratorOpensTheMainWindow()
        Dim Log As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("BROWSER_LOG", Log)
        Dim Main = Ui.SignIn("admin", "123")
        Assert.NotNull(Main)
        Assert.Equal({"恭喜你已成功登录", "欢迎进入系统!"}, Ui.Messages)
        Assert.Equal("用户ID:1 用户名:admin 真实姓名:admin 用户等级:管理者", Main.UserInfoLabel.Text)
        Assert.Equal("主面板-ZS8进销存管理系统-ZS8进销存管理软件", Main.Text)
        ' The log file is read only after this pump, so the browser launch has to happen while
        ' these messages are handled.
        Ui.Pump(1000)
        Assert.Equal("http://www.drameza.example/Index.html?source=ZS8%bd%f8%cf%fa%b4%e6%b9%dc%c0%ed%cf%b5%cd%b3", IO.File.ReadAllText(Log).Trim)
        Dim Login = CydeVik.My.Forms.Login
        Assert.False(Login.Visible)
        ' Closing the main window is answered No, and the hidden login window must end disposed
        ' along with it.
        Ui.Answering(Sub() Main.Close(), "No,否")
        Assert.True(Login.IsDisposed)
    End Sub

    <Fact>
    Public Sub UserSignsInFromUserMain()
        Dim Main = Ui.SignIn("无名用户", "123", AsAdmin:=False)
        Assert.NotNull(Main)
        Assert.Equal(1, CydeVik.Modcon.UserLevel)
        Assert.Equal("NoName", CydeVik.Modcon.UserRealName)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Assert.Null(Ui.SignIn("admin", "1234"))
        Assert.Equal({"密码和账号不符，请重试，并检查该账号是否存在。"}, Ui.Messages)
        ' A refused password also empties the password box.
        Assert.Equal("", CydeVik.My.Forms.Login.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub RefusalsAndReset()
        Dim Login = CydeVik.My.Forms.Login
        Ui.Answering(Sub() Login.Show())
        ' An empty user name, a quote in the name and a quote in the password: the first gets
        ' 用户名不能为空, the other two 登录错误.
        For Each Entry In {({"", "123"}), ({"ad'min", "123"}), ({"admin", "1'23"})}
            Login.TextBox1.Text = Entry(0)
            Login.TextBox2.Text = Entry(1)
            Ui.Answering(Sub() Login.LoginButton.PerformClick())
        Next
        Login.TextBox1.Text = "admin"
        Login.TextBox2.Text = "123"
        ' With valid admin entries, the seller and supplier choices each still answer 暂未开放！.
        For Each Radio In {Login.SellerRadioButton, Login.SupplierRadioButton}
            Radio.Checked = True
            Ui.Answering(Sub() Login.LoginButton.PerformClick())
        Next
        Assert.Equal({"用户名不能为空", "登录错误", "登录错误", "暂未开放！", "暂未开放！"}, Ui.Messages)
        Login.ResetButton.PerformClick()
        Assert.Equal("", Login.TextBox1.Text & Login.TextBox2.Text)
        Assert.Empty(Application.OpenForms.OfType(Of CydeVik.MainManage))
    End Sub

    <Fact>
    Public Sub SettingsWithMarkupAreWrittenAsTheyAre()
        ' The & and < must come back unescaped from config.xml; Finally puts the shared password
        ' back to empty even if a step fails.
        CydeVik.Modcon.DatabasePassword = "a&b<c"
        Try
            Ui.Answering(Sub() CydeVik.My.Forms.XMLTest.Show())
            Ui.Answering(Sub() CydeVik.My.Forms.XMLTest.Button1.PerformClick())
        Finally
            CydeVik.Modcon.DatabasePassword = ""
        End Try
        Assert.Equal({"success", CydeVik.Modcon.DatabaseAddress}, Ui.Messages)
        Dim Config As New Xml.XmlDocument
        Config.Load(IO.Path.Combine(Ui.StartupFolder, "config.xml"))
        Assert.Equal("a&b<c", Config.SelectSingleNode("Config/DatabasePassword").InnerText)
    End Sub

    <Fact>
    Public Sub MissingDatabaseDisablesLogin()
        ' Without ShopData.mdb in the startup folder, showing the login window gives two
        ' connection messages and disables LoginButton.
        IO.File.Delete(IO.Path.Combine(Ui.StartupFolder, "ShopData.mdb"))
        Ui.Answering(Sub() CydeVik.My.Forms.Login.Show())
        Assert.Equal({"数据库接失败！请检查数据库是否存在！", "数据库接失败！"}, Ui.Messages)
        Assert.False(CydeVik.My.Forms.Login.LoginButton.Enabled)
    End Sub
End Class
