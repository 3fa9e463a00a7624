Imports System.Reflection

''' <summary>
''' The main window's system jobs: company settings, password, about, registration, backup and
''' restore, closing; then the rules they rest on.
''' </summary>
Public Class SystemWindowsTests
    Implements IDisposable
    ''' <summary>
    ''' Each test gets its own empty file, and the About test reads back from it the pages its links
    ''' opened.
    ''' </summary>
    Private ReadOnly BrowserLog As String = IO.Path.GetTempFileName()

    Public Sub New()
        Ui.Fresh()
        ' The try count is shared, so it is reset for each test, because the registration tests
        ' count down from 5.
        CydeVik.Modcon.TryRegisterNum = 0
        ' The links clicked in the About test are expected as lines in the file this variable
        ' names.
        Environment.SetEnvironmentVariable("BROWSER_LOG", BrowserLog)
    End Sub

    ''' <summary>Disposes the dialogs' default instances, which closing only hides.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, so every test opens these windows fresh, without
        ' the last test's texts.
        CydeVik.My.Forms.Config = Nothing
        CydeVik.My.Forms.PasswordManage = Nothing
        CydeVik.My.Forms.SoftInfo = Nothing
        CydeVik.My.Forms.RegisterInfo = Nothing
    End Sub

    ''' <summary>Runs each step on a window of type T in turn, one a tick while no message box or dialog is over it.</summary>
    Private Shared Function InSteps(Of T As Form)(ParamArray Steps() As Action(Of T)) As Func(Of Form, Boolean)
        ' The counter lives in the closure, so each call of the returned function runs the next
        ' step.
        Dim i As Integer = 0
        Return Function(f)
                   ' Only another visible modal form holds the next step back; the main window
                   ' does not count.
                   If Not TypeOf f Is T OrElse Application.OpenForms.Cast(Of Form).Any(Function(o) o.Visible AndAlso o.Modal AndAlso o IsNot f AndAlso Not TypeOf o Is CydeVik.MainManage) Then Return False
                   Dim s As Action(Of T) = Steps(i)
                   i += 1
                   ' The step is posted to the window's message loop, so this check returns before
                   ' the step raises boxes of its own.
                   f.BeginInvoke(Sub() s(DirectCast(f, T)))
                   ' True comes only once the last step has been queued.
                   Return i = Steps.Length
               End Function
    End Function

    ''' <summary>Clicks a main window button and works the window it opens: one step, then closing it.</summary>
    Private Shared Sub Working(Of T As Form)(ByVal Opener As Button, ByVal DoStep As Action(Of T))
        ' Closing is a second step, so it waits until any box raised by the first step is gone.
        Ui.Answering(Sub() Opener.PerformClick(), OnForm:=InSteps(Of T)(DoStep, Sub(f) f.Close()))
    End Sub

    ''' <summary>Fills a file dialog's name box with a path and accepts it, or cancels it when the path is Nothing.</summary>
    Private Shared Function Choosing(ByVal Dialog As FileDialog, ByVal Path As String) As Func(Of Form, Boolean)
        ' Reads the dialog's private fields by name. The window offered is matched against the
        ' "form" field, so other windows pass through untouched.
        Dim Field = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog)
        Return Function(f)
                   If f IsNot Field("form") Then Return False
                   If Path Is Nothing Then
                       ' Nothing means cancel, and the cancel button is pressed after the handler
                       ' has returned.
                       f.BeginInvoke(Sub() DirectCast(Field("cancelButton"), Button).PerformClick())
                   Else
                       ' The path is typed into the name box before accepting, as a user would.
                       DirectCast(Field("fileNameComboBox"), ComboBox).Text = Path
                       f.BeginInvoke(Sub() DirectCast(Field("openSaveButton"), Button).PerformClick())
                   End If
                   ' Either way the window counts as handled.
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Each query uses its own connection, opened and closed here, apart from the ones the windows
    ''' use.
    ''' </summary>
    Private Shared Function Db(ByVal Sql As String) As String
        Dim Data As New CydeVik.ClassData
        Data.OpenDB()
        Db = Data.ExecuteScalar(Sql)
        Data.CloseDB()
    End Function

    ''' <summary>Signs in and shows the main window's tab with the system windows' buttons.</summary>
    Private Shared Function OtherTab(Optional ByVal Name As String = "admin", Optional ByVal AsAdmin As Boolean = True) As CydeVik.MainManage
        ' Every account in these tests signs in with password 123.
        OtherTab = Ui.SignIn(Name, "123", AsAdmin)
        OtherTab.MainTabControl.SelectedTab = OtherTab.OtherTabPage
        ' Pumping lets the tab switch take effect before the tests press its buttons.
        Ui.Pump()
        ' Messages from signing in are dropped, so each test sees only its own.
        Ui.Messages.Clear()
    End Function

    <Fact>
    Public Sub ConfigShowsAndSavesRowOne()
        Dim Main = OtherTab()
        ' Captured inside the step, because the window exists only while the step runs.
        Dim Shown As String = Nothing
        Working(Of CydeVik.Config)(Main.ConfigButton, Sub(c)
                                                         Shown = c.CompanyNameTextBox.Text
                                                         c.ContactNameTextBox.Text = "李四"
                                                         c.EditButton.PerformClick()
                                                     End Sub)
        Assert.Equal("ZS8进销存管理系统", Shown)
        Assert.Equal({"操作成功!"}, Ui.Messages)
        ' The change is saved to row 1 of Config.
        Assert.Equal("李四", Db("select ContactName from Config where ID=1"))
        ' The shared copy in Modcon follows at once.
        Assert.Equal("李四", CydeVik.Modcon.ContactName)
    End Sub

    ''' <summary>Changes the password of whoever is signed in through the password window.</summary>
    Private Shared Sub ChangePassword(ByVal Main As CydeVik.MainManage, ByVal Old As String, ByVal New1 As String, ByVal New2 As String)
        ' Each call starts with no messages, so its assertion sees only this attempt.
        Ui.Messages.Clear()
        Working(Of CydeVik.PasswordManage)(Main.PasswordManageButton, Sub(p)
                                                                         p.OldPasswordTextBox.Text = Old
                                                                         p.NewPasswordTextBox.Text = New1
                                                                         p.NewPasswordTextBox2.Text = New2
                                                                         p.EditSubmitButton.PerformClick()
                                                                     End Sub)
    End Sub

    <Fact>
    Public Sub AdministratorChangesPasswordInManager()
        Dim Main = OtherTab()
        ChangePassword(Main, "123", "456", "456")
        Assert.Equal({"SQL操作成功!"}, Ui.Messages)
        ' The administrator's password is stored as a 16-character MD5 in Manager row 1.
        Assert.Equal(CydeVik.ModFunction.MD5("456", 16), Db("select UserPassWord from Manager where ID=1"))
        ' A successful change leaves IsConfig Yes in config.xml.
        Assert.Contains("<IsConfig>Yes</IsConfig>", IO.File.ReadAllText(IO.Path.Combine(Ui.StartupFolder, "config.xml")))
    End Sub

    <Fact>
    Public Sub UserChangesPasswordInUserMain()
        Dim Main = OtherTab("无名用户", AsAdmin:=False)
        ChangePassword(Main, "123", "789", "789")
        Assert.Equal({"SQL操作成功!"}, Ui.Messages)
        ' A user's new password goes to UserMain, and the administrator's hash in Manager is left
        ' as it was.
        Assert.Equal("789", Db("select UserPassWord from UserMain where ID=1"))
        Assert.Equal(CydeVik.ModFunction.MD5("123", 16), Db("select UserPassWord from Manager where ID=1"))
    End Sub

    <Fact>
    Public Sub PasswordChecksRefuseAndKeepTheOldOne()
        Dim Main = OtherTab()
        ' The checks refuse, each with its own message: a wrong old password, an empty new one, a
        ' mismatch, and a single quote.
        ChangePassword(Main, "999", "456", "456")
        Assert.Equal({"旧密码不正确！"}, Ui.Messages)
        ' A single space counts as empty.
        ChangePassword(Main, "123", " ", " ")
        Assert.Equal({"新密码不能为空！"}, Ui.Messages)
        ChangePassword(Main, "123", "456", "457")
        Assert.Equal({"新密码与确认密码不一致！"}, Ui.Messages)
        ChangePassword(Main, "123", "4'56", "4'56")
        Assert.Equal({"不要包含单引号!"}, Ui.Messages)
        ' The trigger makes every update of Manager fail, so the change takes its failure path.
        MasterData.Seed("create trigger KeepPassword before update on Manager begin select raise(abort, 'kept'); end")
        ChangePassword(Main, "123", "456", "456")
        Assert.Equal("SQL操作失败!", Ui.Messages.Last)
        Assert.Equal(CydeVik.ModFunction.MD5("123", 16), Db("select UserPassWord from Manager where ID=1"))
        ' After the failed change, config.xml holds IsConfig No, where a successful change leaves
        ' Yes.
        Assert.Contains("<IsConfig>No</IsConfig>", IO.File.ReadAllText(IO.Path.Combine(Ui.StartupFolder, "config.xml")))
    End Sub

    <Fact>
    Public Sub AboutShowsTheTextAndItsLinksOpenPages()
        Dim Main = OtherTab()
        ' Emptied so that only the pages opened by this test are read back.
        IO.File.WriteAllText(BrowserLog, "")
        Dim Text As String = Nothing
        ' OnLinkClicked is protected, so it is called through reflection with the first link,
        ' raising the event as a click would.
        Dim Click = Sub(l As LinkLabel) GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(l, {New LinkLabelLinkClickedEventArgs(l.Links(0))})
        Working(Of CydeVik.SoftInfo)(Main.SoftInfoButton, Sub(s)
                                                             Text = s.TitleLabel.Text
                                                             Click(s.LinkLabel1)
                                                             Click(s.LinkLabel2)
                                                         End Sub)
        Assert.StartsWith("ZS8商品管理3.0", Text)
        Assert.Contains("软件免费使用", Text)
        ' Gives the link handlers a second before the log is read.
        Ui.Pump(1000)
        ' Sorted, so the order in which the two pages were logged does not matter.
        Assert.Equal({"http://www.support-one.example/Index.html?source=ZS8%bd%f8%cf%fa%b4%e6%b9%dc%c0%ed%cf%b5%cd%b3",
                      "http://www.support-two.example/Index.html?source=ZS8%bd%f8%cf%fa%b4%e6%b9%dc%c0%ed%cf%b5%cd%b3"},
                     IO.File.ReadAllLines(BrowserLog).OrderBy(Function(l) l))
    End Sub

    <Fact>
    Public Sub RegistrationShowsTheMachineCodeAndRefusesAWrongCode()
        Dim Main = OtherTab()
        Dim Shown As String = Nothing
        Working(Of CydeVik.RegisterInfo)(Main.RegisterInfoButton, Sub(r)
                                                                     Shown = r.MachineCodeTextBox.Text
                                                                     r.RegisterCodeTextBox.Text = "0000-0000-0000-0000"
                                                                     r.RegisterButton.PerformClick()
                                                                 End Sub)
        ' The machine code shown is the one held in Modcon, written as four groups of four word
        ' characters.
        Assert.Equal(CydeVik.Modcon.MachineCode, Shown)
        Assert.Matches("^\w{4}-\w{4}-\w{4}-\w{4}$", Shown)
        ' The first wrong code leaves 5 tries.
        Assert.Equal({"注册失败！请输入正确的注册码或联系软件客服！" & Chr(10) & "你还可以再尝试：5 次。"}, Ui.Messages)
        Assert.False(CydeVik.Modcon.IsRegister)
    End Sub

    <Fact>
    Public Sub RegistrationCountsDownAndTheSixthWrongTryCloses()
        Dim Main = OtherTab()
        Dim Wrong As Action(Of CydeVik.RegisterInfo) = Sub(r)
                                                          r.RegisterCodeTextBox.Text = "1234-5678-9ABC-DEF0"
                                                          r.RegisterButton.PerformClick()
                                                      End Sub
        ' All six wrong tries run on the one open window, and each waits until the box from the
        ' try before is gone.
        Ui.Answering(Sub() Main.RegisterInfoButton.PerformClick(), OnForm:=InSteps(Of CydeVik.RegisterInfo)(Wrong, Wrong, Wrong, Wrong, Wrong, Wrong))
        ' The number after the last full-width colon counts down from 5 to 0.
        Assert.Equal({"5", "4", "3", "2", "1", "0"}, Ui.Messages.Select(Function(m) m.Split("："c).Last.Replace(" 次。", "")))
        ' The sixth wrong try closes the window.
        Assert.False(CydeVik.My.Forms.RegisterInfo.Visible)
        ' With no tries left, the window does not show again and raises no new box, so the count
        ' stays at 6.
        Ui.Answering(Sub() Main.RegisterInfoButton.PerformClick())
        Assert.False(CydeVik.My.Forms.RegisterInfo.Visible)
        Assert.Equal(6, Ui.Messages.Count)
        Assert.False(CydeVik.Modcon.IsRegister)
    End Sub

    <Fact>
    Public Sub BackupCopiesTheDatabaseToTheChosenFile()
        Dim Main = OtherTab()
        ' A fresh name, so no earlier file is overwritten.
        Dim Target As String = IO.Path.Combine(IO.Path.GetTempPath(), "backup-" & Guid.NewGuid.ToString("N") & ".mdb")
        Ui.Answering(Sub() Main.DataBaseBackupButton.PerformClick(), OnForm:=Choosing(Main.SaveFileDialog1, Target))
        Assert.Equal({"备份成功！"}, Ui.Messages)
        ' The backup is a byte-for-byte copy of ShopData.mdb.
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(Ui.StartupFolder, "ShopData.mdb")), IO.File.ReadAllBytes(Target))
        IO.File.Delete(Target)
    End Sub

    <Fact>
    Public Sub RestoreKeepsTheCurrentFileAndReadsTheChosenOne()
        Dim Main = OtherTab()
        Dim Live As String = IO.Path.Combine(Ui.StartupFolder, "ShopData.mdb")
        ' The chosen file is copied before the change below, so it still holds the old company
        ' name.
        Dim Chosen As String = IO.Path.Combine(IO.Path.GetTempPath(), "restore-" & Guid.NewGuid.ToString("N") & ".mdb")
        IO.File.Copy(Live, Chosen)
        Db("update Config set CompanyName='新名字' where ID=1")
        ' The live file's bytes after the change, kept to compare with the backup the restore
        ' makes.
        Dim Before As Byte() = IO.File.ReadAllBytes(Live)
        ' Old .bak files are removed so that exactly one is found afterwards.
        For Each Old In IO.Directory.GetFiles(Ui.StartupFolder, "ShopData*.bak")
            IO.File.Delete(Old)
        Next
        Ui.Messages.Clear()
        ' The open dialog is given the chosen file, and the save dialog offered on exit is
        ' cancelled.
        Ui.Answering(Sub() Main.DataBaseRevertButton.PerformClick(), "Yes,是,OK,确定",
                     Function(f) Choosing(Main.OpenFileDialog1, Chosen)(f) OrElse Choosing(Main.SaveFileDialog1, Nothing)(f))
        ' The restore warns, reports, then closes the main window, which offers a backup first.
        Assert.Equal({"该操作将丢失备份数据库以后的所有操作,继续操作吗?", "恢复完成，请重新启动程序！", "退出前是否进行数据库备份？点击 否(N) 可直接退出。"}, Ui.Messages)
        Assert.True(Main.IsDisposed)
        ' The restore keeps the replaced file as a .bak, byte for byte as it was.
        Assert.Equal(Before, IO.File.ReadAllBytes(IO.Directory.GetFiles(Ui.StartupFolder, "ShopData*.bak").Single))
        ' Signing in again reads the chosen file, so the title shows the old company name and not
        ' 新名字.
        Assert.Equal("主面板-ZS8进销存管理系统-ZS8进销存管理软件", Ui.SignIn("admin", "123").Text)
        IO.File.Delete(Chosen)
    End Sub

    <Fact>
    Public Sub StockWindowWithLinesKeepsTheMainWindowOpenAndAnAdministratorIsOfferedABackup()
        Dim Main = Ui.SignIn("admin", "123")
        Ui.Messages.Clear()
        Main.ProductInButton.PerformClick()
        ' One empty row is enough to trigger the closing guard.
        CydeVik.My.Forms.ProductIn.ProductInDataGridView.Rows.Add()
        ' Cancel on the guard stops the main window closing as well.
        Ui.Answering(Sub() Main.Close(), "Cancel,取消")
        Assert.Equal({"入库表中还有商品，请问是否确定关闭？"}, Ui.Messages)
        Assert.True(Main.Visible)
        Assert.True(CydeVik.My.Forms.ProductIn.Visible)
        ' OK lets the stock window close, and No skips the backup before exit.
        Ui.Answering(Sub() Main.Close(), "OK,No,确定,否")
        ' Messages were not cleared between the two closes, so the guard's question appears twice.
        Assert.Equal({"入库表中还有商品，请问是否确定关闭？", "入库表中还有商品，请问是否确定关闭？", "退出前是否进行数据库备份？点击 否(N) 可直接退出。"}, Ui.Messages)
        Assert.True(Main.IsDisposed)
    End Sub

    <Fact>
    Public Sub StockWindowsOpenedAgainByButtonOrKeyStayOneWindow()
        Dim Main = Ui.SignIn("admin", "123")
        Main.MainTabControl.SelectedTab = Main.ProductTabPage
        Ui.Answering(Sub()
                         Main.ProductInManageToolStripMenuItem.PerformClick()
                         ' Each manager window is opened twice, once by menu item and once by
                         ' button, and F3 comes last.
                         Main.ProductInManageButton.PerformClick()
                         Main.ProductOutManageToolStripMenuItem.PerformClick()
                         Main.ProductOutManageButton.PerformClick()
                         Main.ProductManageButton.PerformClick()
                         ' OnKeyUp is protected, so the key is sent through reflection.
                         GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {New KeyEventArgs(Keys.F3)})
                     End Sub)
        ' One visible window per type: opening a window again does not add a second.
        Assert.Equal(3, Application.OpenForms.Cast(Of Form).Count(Function(f) f.Visible AndAlso (TypeOf f Is CydeVik.ProductInManage Or TypeOf f Is CydeVik.ProductOutManage Or TypeOf f Is CydeVik.ProductManage)))
    End Sub

    ''' <summary>What the main window offers: the names of its tabs, its menu items and the buttons a user sees on each tab.</summary>
    Private Shared Function Offered(ByVal Main As CydeVik.MainManage) As String()
        Dim Names As New List(Of String)
        For Each Menu As ToolStripMenuItem In Main.TopMenuStrip.Items
            Names.Add(Menu.Name)
            ' Menu items count when Available, because Visible reports false while their menu is
            ' closed.
            Names.AddRange(Menu.DropDownItems.Cast(Of ToolStripItem).Where(Function(i) i.Available).Select(Function(i) i.Name))
        Next
        For Each Tab As TabPage In Main.MainTabControl.TabPages
            ' Each tab is selected and pumped first, because a button's Visible is false while its
            ' tab is not shown.
            Main.MainTabControl.SelectedTab = Tab
            Ui.Pump()
            Names.Add(Tab.Name)
            Names.AddRange(Tab.Controls.OfType(Of Button).Where(Function(b) b.Visible).Select(Function(b) b.Name))
        Next
        Return Names.ToArray
    End Function

    <Fact>
    Public Sub RoleLimitsOfTheMainWindowForLevelsZeroOneAndTwo()
        Dim Admin = Ui.SignIn("admin", "123")
        Assert.EndsWith("用户等级:管理者", Admin.UserInfoLabel.Text)
        Dim All As String() = Offered(Admin)
        Assert.Contains("ConfigButton", All)
        ' Even the administrator is not offered DatabaseConfigButton.
        Assert.DoesNotContain("DatabaseConfigButton", All)

        Ui.Fresh()
        Dim User = Ui.SignIn("无名用户", "123", AsAdmin:=False)
        ' This user's level also shows as 管理者, and the window offers the same names as for the
        ' administrator.
        Assert.EndsWith("用户等级:管理者", User.UserInfoLabel.Text)
        Assert.Equal(All, Offered(User))
        Dim CanSave As Boolean = True
        Working(Of CydeVik.Config)(User.ConfigButton, Sub(c) CanSave = c.EditButton.Enabled)
        ' Even so, the settings window does not let a non-administrator save.
        Assert.False(CanSave)

        Ui.Fresh()
        ' Level 2 shows as 普通.
        Db("update UserMain set UserLevel=2 where ID=1")
        Dim Clerk = Ui.SignIn("无名用户", "123", AsAdmin:=False)
        Assert.EndsWith("用户等级:普通", Clerk.UserInfoLabel.Text)
        ' Except keeps the order of the administrator's list, so the names a clerk loses come menu
        ' items first, then the user tab and the tab buttons.
        Assert.Equal({"ProductClassManageToolStripMenuItem", "TopUserToolStripMenuItem", "SellerClassManageToolStripMenuItem", "SellerManageToolStripMenuItem",
                      "SupplierClassManageToolStripMenuItem", "SupplierManageToolStripMenuItem", "UserClassManageToolStripMenuItem", "UserManageToolStripMenuItem",
                      "DataBaseBackupToolStripMenuItem", "DataBaseRevertToolStripMenuItem", "ConfigToolStripMenuItem", "RegisterInfoToolStripMenuItem",
                      "ProductClassManageButton", "UserTabPage", "SellerClassManageButton", "SellerManageButton", "UserManageButton", "SupplierManageButton",
                      "SupplierClassManageButton", "UserClassManageButton", "DataBaseRevertButton", "DataBaseBackupButton", "RegisterInfoButton", "ConfigButton"},
                     All.Except(Offered(Clerk)))
        Ui.Messages.Clear()
        Ui.Answering(Sub() Clerk.Close())
        ' A clerk closing the main window is not offered a backup, unlike the administrator.
        Assert.Empty(Ui.Messages)
        Assert.True(Clerk.IsDisposed)
    End Sub
End Class
