Imports System.Data.OleDb
Imports System.Xml
Imports System.IO
Imports System.Management


Public Class Login

    ''' <summary>
    ''' Set to 1 when LoginCheck finds a matching row and to 0 when it finds none. LoginButton_Click
    ''' reads it right after the call to decide whether to open the main window.
    ''' </summary>
    Private LoginCheckResult As Integer
    Private MyDiskID2 As String = ""

    ''' <summary>
    ''' Load runs in this order: read the disk signature, load the configuration, compare the stored
    ''' register code, build the connection string for the edition, then test-open the database to
    ''' enable or disable login.
    ''' </summary>
    Private Sub Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The sender is the form itself, reached late-bound, so text input starts in half-width
        ' IME mode.
        sender.ImeMode = ImeMode.OnHalf


        ''获取硬盘序列号

        Dim mo As ManagementObject
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        Dim moc As ManagementObjectCollection = searcher.Get
        Dim Sig As UInteger


        ' Each drive overwrites Sig, so only the last drive the query returns is used. With no
        ' drives, Sig keeps its default of 0.
        For Each mo In moc
            Sig = mo("signature")
        Next

        ' ReadConfig has to run before SoftVersion, RegisterCode, IsConfig and the database
        ' settings are used below. On first run it also writes a default config.xml.
        ReadConfig()
        Dim outstring As String
        Dim outResult As String

        ' Sig becomes decimal text, and Hex turns that text back into a number and prints it in
        ' hexadecimal. For example, 255 becomes "255" and then "FF".
        outstring = Hex(Sig.ToString)

        '获取机器码
        MachineCode = FormatRegisterCode(BuildMachineCode(outstring))
        ' The stored code and the code derived from the machine code get the same suffix. The
        ' comparison therefore succeeds only when the stored RegisterCode equals the formatted
        ' code built from the unformatted MachineCode.
        outResult = RegisterCode & "ZS8"

        outstring = FormatRegisterCode(BuildRegisterCode(NoFormatRegisterCode(MachineCode))) & "ZS8"

        ' Only a match sets IsRegister. On a mismatch, only the Business edition opens
        ' RegisterInfo as a modal dialog. The other edition goes on with no prompt.
        If outResult = outstring Then
            IsRegister = True
        Else

            If SoftVersion Then
                RegisterInfo.ShowDialog()
            End If
        End If



        '非第一次使用不显示ADMIN信息
        If IsConfig Then
            InfoLabel.Visible = False
        End If


        '设置连接字符串
        If SoftVersion Then
            ' Business edition: a SQL Server connection built from the trimmed values read by
            ' ReadConfig.
            ConnectString = "Data Source=" & Trim(DatabaseAddress) & ";Initial Catalog=" & Trim(DatabaseName) & ";Persist Security Info=True;User ID=" & Trim(DatabaseUser) & ";Password=" & Trim(DatabasePassword) & ""

        Else
            ' Other edition: an Access file named ShopData.mdb in the program's start folder.
            ConnectString = "provider=microsoft.jet.oledb.4.0; User ID=Admin ;Persist Security Info=False;Jet OLEDB:Database Password=123;data source=" & Application.StartupPath & "\ShopData.mdb "

        End If

        If SoftVersion Then
            '连接SQL数据库
            Dim MySqlConnection As SqlClient.SqlConnection
            MySqlConnection = New SqlClient.SqlConnection(ConnectString)

            ' A new connection is always closed, so the Try always runs. The open only tests
            ' reachability and is closed at once.
            If MySqlConnection.State <> ConnectionState.Open Then
                Try
                    MySqlConnection.Open()
                    DatabaseConnect = True
                    DatabaseConfigButton.Visible = False
                    MySqlConnection.Close()
                Catch ex As Exception
                    ' This path does not set DatabaseConnect, so the login button check below uses
                    ' whatever value DatabaseConnect already had.
                    DatabaseConfig.ShowDialog()
                End Try
            End If

        Else

            '数据库读取

            Dim MyOleDbConnection As OleDbConnection
            MyOleDbConnection = New OleDbConnection(ConnectString)

            If MyOleDbConnection.State <> ConnectionState.Open Then
                Try
                    MyOleDbConnection.Open()
                    DatabaseConnect = True
                    DatabaseConfigButton.Visible = False
                    MyOleDbConnection.Close()
                Catch ex As Exception
                    MsgBox("数据库接失败！请检查数据库是否存在！")
                    '数据库连接失败

                End Try
            End If

        End If

        ' Login is enabled only after a successful test open.
        If DatabaseConnect Then
            LoginButton.Enabled = True
        Else
            MsgBox("数据库接失败！")
            LoginButton.Enabled = False
        End If


        UserRadioButton.Select()

        If DatabaseConnect Then DatabaseConfigButton.Visible = False


    End Sub

    '登录检查
    Private Sub LoginButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoginButton.Click
        ' Any apostrophe in either box is refused before querying. An empty password is allowed,
        ' but an empty user name is not.
        If InStr(TextBox1.Text.Trim, "'") >= 1 Or InStr(TextBox2.Text.Trim, "'") >= 1 Then
            MsgBox("登录错误", vbExclamation, "警告")

        ElseIf TextBox1.Text.Trim = "" Then
            MsgBox("用户名不能为空", vbInformation, "提示")

        Else
            LoginCheck(TextBox1.Text.Trim, TextBox2.Text.Trim)
            If LoginCheckResult = 1 Then
                MsgBox("欢迎进入系统!", MsgBoxStyle.Information, "提示")
                ' The main window is shown first, then the close handler is attached.
                MainManage.Show()
                ' The sign-in window steps aside, and closes with the main window, which ends the
                ' program.
                AddHandler MainManage.FormClosed, Sub() Me.Close()
                Me.Hide()
            End If
        End If
    End Sub


    '登录检查
    Sub LoginCheck(ByVal userName As Object, ByVal UserPassWord As Object)
        Dim SqlString As String
        Dim MyDataReader As OleDbDataReader

        ' The selected role picks the table. User checks UserMain with the password as typed.
        ' Seller and Supplier leave without querying. Manager checks Manager with the password
        ' hashed first.
        If UserRadioButton.Checked Then
            SqlString = "select * From UserMain where UserName='" & Replace(CStr(userName), "'", "''") & "' and UserPassWord='" & Replace(CStr(UserPassWord), "'", "''") & "'"
        ElseIf SellerRadioButton.Checked Then
            MsgBox("暂未开放！")
            Exit Sub
        ElseIf SupplierRadioButton.Checked Then
            MsgBox("暂未开放！")
            Exit Sub
        ElseIf ManageRadioButton.Checked Then
            ' Manager rows are matched against the MD5 result of the trimmed password, so the
            ' Manager table must store passwords in that same form.
            UserPassWord = MD5(Trim(UserPassWord), 16)
            SqlString = "select * From Manager where UserName='" & Replace(CStr(userName), "'", "''") & "' and UserPassWord='" & Replace(CStr(UserPassWord), "'", "''") & "'"
        End If

        Dim MyClassData As New ClassData

        ' If OpenDB fails, nothing is shown and LoginCheckResult keeps its previous value.
        If MyClassData.OpenDB = True Then
            MyDataReader = MyClassData.GetDataReader(SqlString)
            ' Only the first matching row is read.
            If MyDataReader.Read = True Then

                LoginCheckResult = 1

                ' The signed-in user's details go into shared module fields that other forms can
                ' read.
                UserID = MyDataReader.Item("ID")
                Modcon.UserName = MyDataReader.Item("UserName")

                ' Manager rows use UserName as the display name. User rows take it from the MyName
                ' column.
                If ManageRadioButton.Checked Then
                    UserRealName = MyDataReader.Item("UserName")
                Else
                    UserRealName = MyDataReader.Item("MyName")
                End If

                UserLevel = MyDataReader.Item("UserLevel")


                MsgBox("恭喜你已成功登录", vbInformation, "系统消息")
            Else
                LoginCheckResult = 0

                MsgBox("密码和账号不符，请重试，并检查该账号是否存在。", vbInformation, "系统登录失败")
                ' Only the password box is cleared, so the user name can be retried.
                TextBox2.Text = ""

            End If

            ' The database is closed only when OpenDB succeeded.
            MyClassData.CloseDB()
        End If
    End Sub

    '读取配置文件
    Public Sub ReadConfig()
        Dim ConfigPath As String
        Dim ConfigDoc As XmlDocument
        Dim ConfigStr As String


        '创建XML文件
        ConfigPath = Application.StartupPath & "\config.xml"
        ConfigDoc = New XmlDocument()

        ' A missing file is created from the current module values. SoftVersion is a Boolean and
        ' is written as "True" or "False". On reading back, that text never equals "Business", so
        ' a freshly written file always yields the non-Business edition.
        Try
            '判断文件是否存在

            If File.Exists(ConfigPath) = False Then
                ConfigStr = ""
                '添加节点
                ConfigStr = ConfigStr & "<?xml version=""1.0""?>"
                ConfigStr = ConfigStr & Environment.NewLine & "<Config>"

                ConfigStr = ConfigStr & Environment.NewLine & "<SoftVersion>" & SoftVersion & "</SoftVersion>"

                ConfigStr = ConfigStr & Environment.NewLine & "<DatabaseAddress>" & DatabaseAddress & "</DatabaseAddress>"
                ConfigStr = ConfigStr & Environment.NewLine & "<DatabaseName>" & DatabaseName & "</DatabaseName>"
                ConfigStr = ConfigStr & Environment.NewLine & "<DatabaseUser>" & DatabaseUser & "</DatabaseUser>"
                ConfigStr = ConfigStr & Environment.NewLine & "<DatabasePassword>" & DatabasePassword & "</DatabasePassword>"

                ConfigStr = ConfigStr & Environment.NewLine & "<RegisterCode>" & RegisterCode & "</RegisterCode>"

                ConfigStr = ConfigStr & Environment.NewLine & "<IsConfig>No</IsConfig>"


                ConfigStr = ConfigStr & "</Config>"


                '创建文件
                File.WriteAllText(ConfigPath, ConfigStr)
            End If

        Catch ex As Exception
            MsgBox("读取配置文件错误")
        End Try

        '读取所有节点
        If File.Exists(ConfigPath) Then
            ConfigDoc.Load(ConfigPath)

            ' Children of the root Config element are matched by exact name. Unknown elements are
            ' ignored, and a missing element leaves its module value unchanged. If an element
            ' appears twice, the later one wins.
            Dim nodeList As XmlNodeList = ConfigDoc.SelectSingleNode("Config").ChildNodes

            Dim node As XmlNode
            For Each node In nodeList

                If node.Name = "SoftVersion" Then
                    ' The match is exact and case-sensitive. Any other text, including an empty
                    ' value, selects the non-Business edition.
                    If node.InnerText = "Business" Then
                        SoftVersion = True
                    Else
                        SoftVersion = False
                    End If
                End If

                If node.Name = "DatabaseAddress" Then
                    DatabaseAddress = node.InnerText
                End If

                If node.Name = "DatabaseName" Then
                    DatabaseName = node.InnerText
                End If

                If node.Name = "DatabaseUser" Then
                    DatabaseUser = node.InnerText
                End If

                If node.Name = "DatabasePassword" Then
                    DatabasePassword = node.InnerText
                End If

                If node.Name = "RegisterCode" Then
                    RegisterCode = node.InnerText
                End If

                If node.Name = "IsConfig" Then
                    ' Only the exact text "Yes" counts as configured.
                    If node.InnerText = "Yes" Then
                        IsConfig = True
                    Else
                        IsConfig = False
                    End If
                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' Clears both boxes without changing the selected role.
    ''' </summary>
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub


    Private Sub CreateTableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateTableButton.Click
        TestTable.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        PrintForm3.Show()
    End Sub

    Private Sub DatabaseConfigButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseConfigButton.Click
        ' Opens the database settings dialog modally, the same dialog Load shows when the SQL
        ' Server test fails.
        DatabaseConfig.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        XMLTest.Show()
    End Sub
End Class
