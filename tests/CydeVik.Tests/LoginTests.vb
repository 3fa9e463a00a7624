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
        Ui.Pump(1000)
        Assert.Equal("http://www.drameza.example/Index.html?source=ZS8%bd%f8%cf%fa%b4%e6%b9%dc%c0%ed%cf%b5%cd%b3", IO.File.ReadAllText(Log).Trim)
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
        Assert.Equal("", CydeVik.My.Forms.Login.TextBox2.Text)
    End Sub
End Class
