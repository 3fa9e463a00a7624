' Lets the user enter, test and save database connection settings, and, when SoftVersion is True,
' create a local SQL Server database with its tables. The load handler copies the shared settings
' DatabaseAddress, DatabaseName, DatabaseUser and DatabasePassword into the text boxes. The test
' and save handlers build connection strings from the trimmed box values, and a successful save
' writes them to config.xml and back into those shared settings and ConnectString. Database
' creation checks the login, checks that the name and data folder are free, runs CREATE DATABASE,
' points ConnectString at the new database and then calls CreateTable, which runs the table and
' seed statements through ClassData.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Xml
Imports System.Data.OleDb

Public Class DatabaseConfig

    ''' <summary>
    ''' Fills the boxes from the shared settings each time the form loads. Both creation buttons
    ''' start hidden whatever the mode.
    ''' </summary>
    Private Sub DatabaseConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sender is the form raising Load, so this sets the form's input method mode. The call is
        ' late-bound because sender is typed Object.
        sender.ImeMode = Windows.Forms.ImeMode.OnHalf

        DatabaseAddressTextBox.Text = DatabaseAddress

        DatabaseNameTextBox.Text = DatabaseName


        DatabaseUserTextBox.Text = DatabaseUser

        DatabasePasswordTextBox.Text = DatabasePassword

        ' The server address can only be seen and edited when IsRegister is True. Otherwise the
        ' box keeps the loaded value out of sight, and the handlers still read it.
        If IsRegister = True Then
            DatabaseAddressTextBox.Visible = True
            DatabaseAddressLabel.Visible = True

        Else
            DatabaseAddressTextBox.Visible = False
            DatabaseAddressLabel.Visible = False
        End If
        CreateDatabaseButton.Visible = False
        CreateTableButton.Visible = False

        ' The title joins a fixed caption with Modcon.CompanyName and Modcon.SoftInfo, separated
        ' by dashes.
        Me.Text = "数据库配置" & "-" & Modcon.CompanyName & "-" & Modcon.SoftInfo

    End Sub

    '测试连接数据库
    Private Sub TestConnectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestConnectButton.Click

        ' Typed as the common base class so that the same Open and Close code below can test
        ' either a SqlConnection or an OleDbConnection.
        Dim dbconn As System.Data.Common.DbConnection


        Dim ConnectStr As String
     
        ' SoftVersion True means SQL Server, built from the four boxes. Otherwise it is a Jet OLE
        ' DB connection to ShopData.mdb in the startup folder, whose user, password and path are
        ' fixed in the string, so the boxes play no part in that test.
        If SoftVersion = True Then
            ConnectStr = "Data Source=" & Trim(DatabaseAddressTextBox.Text) & ";Initial Catalog=" & Trim(DatabaseNameTextBox.Text) & ";Persist Security Info=True;User ID=" & Trim(DatabaseUserTextBox.Text) & ";Password=" & Trim(DatabasePasswordTextBox.Text) & ""
            dbconn = New SqlConnection(ConnectStr)
        Else
            ConnectStr = "provider=microsoft.jet.oledb.4.0; User ID=Admin ;Persist Security Info=False;Jet OLEDB:Database Password=123;" & "data source=" & Application.StartupPath & "\ShopData.mdb "
            dbconn = New OleDbConnection(ConnectStr)
        End If

        ' A connection that has just been constructed is closed, so this check always passes and
        ' the Try always runs.
        If dbconn.State <> ConnectionState.Open Then
            Try
                dbconn.Open()
                MsgBox("连接成功！")
                ' Reached only when Open succeeded. On failure Open threw and no connection is
                ' left to close.
                dbconn.Close()

            Catch ex As Exception
                MsgBox("连接失败！")
                Exit Sub
            End Try

        End If

    End Sub

  
    '创建数据库
    Private Sub CreateDatabaseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateDatabaseButton.Click
        ' Everything in this handler runs only in SQL Server mode. In the other mode a click does
        ' nothing.
        If SoftVersion = True Then
            Dim dbconn As SqlConnection
            ' "Data Source=." is the local default instance, and the empty Initial Catalog leaves
            ' the login's default database in use. So this first step only proves that the typed
            ' credentials can log in to the local server. The address box is not used anywhere
            ' during creation.
            dbconn = New SqlConnection("Data Source=.;Initial Catalog=;User Id=" & Trim(DatabaseUserTextBox.Text) & ";Password=" & Trim(DatabasePasswordTextBox.Text) & ";")

           
            If dbconn.State <> ConnectionState.Open Then
                Try
                    dbconn.Open()

                    dbconn.Close()

                Catch ex As Exception
                    MsgBox("操作失败！" & vbLf & "请确保数据库登录名及密码正确，并确保已安装数据库软件和数据库服务已启动！")
                    
                    Exit Sub
                End Try
            End If


            ' Second probe, straight at the requested database. If Open succeeds the database
            ' already exists, so the user is warned and the handler stops at Exit Sub. Any Open
            ' failure, whatever its cause, is taken to mean the name is free.
            dbconn = New SqlConnection("Data Source=.;Initial Catalog=" & Trim(DatabaseNameTextBox.Text) & ";Persist Security Info=True;User ID=" & Trim(DatabaseUserTextBox.Text) & ";Password=" & Trim(DatabasePasswordTextBox.Text) & "")
            If dbconn.State <> ConnectionState.Open Then

                Try
                    dbconn.Open()


                    dbconn.Close()
                    MsgBox("操作失败！该数据库名称已经存在！")

                Catch ex As Exception
                    ' Jumps out of the Try to label 0, skipping the Exit Sub below, and carries on
                    ' with creation.
                    GoTo 0
                End Try

                Exit Sub

            End If
0:
            '文件目录
            Dim DirectoryPath As String = Application.StartupPath & "\ShopData"

            ' The data folder must not exist yet. If it does, the user is told to attach existing
            ' files or remove the folder, and nothing is created. The folder is made before CREATE
            ' DATABASE runs, so after a failed CREATE it still exists and a retry stops here.
            If Not System.IO.Directory.Exists(DirectoryPath) Then
                System.IO.Directory.CreateDirectory(DirectoryPath)
            Else
                MsgBox("检测到目录(" & DirectoryPath & ") 存在！如目录下有数据库文件请直接附加！" & vbLf & "若无数据库文件请先删除目录(注意：删除数据库文件时请谨慎，否则后果自负！！！)。")
                Exit Sub

            End If

            'Sql语句
            dbconn = New SqlConnection("Data Source=.;Initial Catalog=;User Id=" & Trim(DatabaseUserTextBox.Text) & ";Password=" & Trim(DatabasePasswordTextBox.Text) & ";")

            ' Same credentials that the first probe already opened successfully. This connection
            ' stays open for the CREATE DATABASE command.
            If dbconn.State <> ConnectionState.Open Then
                dbconn.Open()
            End If

            Dim DatabaseComm As SqlCommand

            Dim strSql As String

            ' Doubles any ] so the name can sit inside [ ] brackets. For example, Shop]1 becomes
            ' Shop]]1, which the server reads back as Shop]1.
            Dim SafeName As String = Replace(Trim(DatabaseNameTextBox.Text), "]", "]]")
            ' Doubles any single quote because the path goes inside '...' literals. For example, a
            ' name O'Neil gives ...\ShopData\O''Neil.
            Dim SafePath As String = Replace(DirectoryPath & "\" & Trim(DatabaseNameTextBox.Text), "'", "''")

            ' For the name Shop this creates logical files Shop_data and Shop_log as
            ' ShopData\Shop.mdf and ShopData\Shop.ldf. The data file starts at 3 MB, stops at 5 MB
            ' and grows by 10%. The log starts at 3 MB, stops at 20 MB and grows by 1 MB, since
            ' sizes without a unit are in megabytes.
            strSql = "CREATE DATABASE [" & SafeName & "] ON PRIMARY " & "(Name=[" & SafeName & "_data], " & "filename = '" & SafePath & ".mdf', " & "size=3,maxsize=5, filegrowth=10%) " & "log on(name=[" & SafeName & "_log], " & "filename='" & SafePath & ".ldf'," & "size=3,maxsize=20,filegrowth=1)"

            DatabaseComm = New SqlCommand(strSql, dbconn)

            Try

                DatabaseComm.ExecuteNonQuery()
                MsgBox("数据库创建成功！")

            Catch ex As SqlException
                ' Shows the server's own error text first, then a general failure notice, and
                ' returns before ConnectString or CreateTable are touched.
                MessageBox.Show(ex.Message.ToString())
                MsgBox("数据库创建失败！" & vbLf & "如有其它问题，请联系技术人员(Q10000001)！")
                Exit Sub
            End Try

            DatabaseComm.Dispose()
            dbconn.Close()
            ConnectString = "Data Source=127.0.0.1;Initial Catalog=" & Trim(DatabaseNameTextBox.Text) & ";Persist Security Info=True;User ID=" & Trim(DatabaseUserTextBox.Text) & ";Password=" & Trim(DatabasePasswordTextBox.Text) & ""


            CreateTable() '创建数据表
            ' The button is hidden once CreateTable returns, whether it reported success or
            ' failure.
            CreateDatabaseButton.Visible = False


            End If
    End Sub

    ''' <summary>
    ''' Only acts in SQL Server mode. Settings are written only after a live connection with the
    ''' typed values has opened, and any exception in the Try, including XML errors, ends with the
    ''' connection-failure message and nothing saved to the shared settings.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If SoftVersion = True Then
            Dim dbconn As SqlConnection
            Dim ConnectStr As String
           
            ConnectStr = "Data Source=" & Trim(DatabaseAddressTextBox.Text) & ";Initial Catalog=" & Trim(DatabaseNameTextBox.Text) & ";Persist Security Info=True;User ID=" & Trim(DatabaseUserTextBox.Text) & ";Password=" & Trim(DatabasePasswordTextBox.Text) & ""

            dbconn = New SqlConnection(ConnectStr)

            If dbconn.State <> ConnectionState.Open Then
                Try
                    ' Success here is the gate for everything below. A failed Open goes straight
                    ' to the Catch.
                    dbconn.Open()

                    '修改配置文件
                    Dim FilePath As String = Application.StartupPath & "\config.xml"
                    Dim oXml As New XmlDocument
                    ' Load runs before the existence check. A missing or malformed config.xml
                    ' throws here and is reported by the Catch with the same message as a failed
                    ' connection.
                    oXml.Load(FilePath)

                    If IO.File.Exists(FilePath) = True Then
                        Dim Nodes As XmlNodeList
                        ' Only direct children of a root element named Config are scanned. Element
                        ' names must match exactly, including case. Expected elements that are
                        ' absent are not added, and if the root is not Config the Nothing result
                        ' throws into the Catch.
                        Nodes = oXml.SelectSingleNode("Config").ChildNodes
                        For Each RefNode As XmlNode In Nodes
                            If RefNode.Name = "DatabaseAddress" Then
                                RefNode.InnerText = Trim(Me.DatabaseAddressTextBox.Text)
                            End If
                            If RefNode.Name = "DatabaseName" Then
                                RefNode.InnerText = Trim(Me.DatabaseNameTextBox.Text)
                            End If
                            If RefNode.Name = "DatabasePassword" Then
                                RefNode.InnerText = Trim(Me.DatabasePasswordTextBox.Text)

                            End If
                            If RefNode.Name = "IsConfig" Then
                                ' Marks the file as configured, alongside IsConfig = True set in
                                ' memory below.
                                RefNode.InnerText = "Yes"
                            End If
                            If RefNode.Name = "DatabaseUser" Then
                                RefNode.InnerText = Trim(Me.DatabaseUserTextBox.Text)

                            End If


                        Next

                    End If

                    ' Saved back over the same file that was loaded.
                    oXml.Save(FilePath)

                    ' ConnectString takes the exact string that just opened successfully.
                    ConnectString = ConnectStr

                    ' These copy the raw box text, whereas the XML and ConnectStr used trimmed
                    ' values.
                    DatabaseAddress = DatabaseAddressTextBox.Text
                    DatabaseName = DatabaseNameTextBox.Text
                    DatabaseUser = DatabaseUserTextBox.Text
                    DatabasePassword = DatabasePasswordTextBox.Text
                    IsConfig = True
                    DatabaseConnect = True
                    MsgBox("保存成功！")
                    Me.Close()

                Catch ex As Exception
                    MsgBox("数据库连接失败！")
                    Exit Sub
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds twenty SQL statements and runs them in order through ClassData. Returns True after
    ''' all have run if the first one, the Manager table, succeeded, and False with a message if it
    ''' failed. If OpenDB fails, Exit Function returns the default False with no message and no
    ''' CloseDB.
    ''' </summary>
    Public Function CreateTable() As Boolean
        Dim Sql, SysSql, SysSql2, SysSql3, SysSql4 As String
        Dim SysSql5, SysSql6, SysSql7, SysSql8, SysSql9, SysSql10 As String
        Dim SysSql11, SysSql12, SysSql13, SysSql14, SysSql15, SysSql16, SysSql17 As String
        Dim SysSql18, SysSql19 As String
        ' The two branches hold the same statements and differ only in the date function used for
        ' the Manager defaults: getDate() for SQL Server, Now() for Jet.
        If SoftVersion = True Then
            Sql = "create   table  Manager(id  int identity(1,1) primary key  ,ClassID Int default 0, UserName   varchar(50), UserPassWord   varchar(50),UserLevel Int default 0, LastLoginTime DateTime default getDate(),LastLoginIp varchar(20)) "
            ' Seeds an admin row whose password column holds MD5 of a fixed default password with
            ' 16 as the second argument.
            SysSql = "insert into Manager (ClassID,UserName,UserPassWord,UserLevel,LastLoginTime,LastLoginIp) values(0,'admin','" & MD5("123", 16) & "',0,getDate(),'127.0.0.1') "
            ' On a freshly created table identity(1,1) gives the first row id 1, so this rewrites
            ' the same hash onto the admin row just inserted.
            SysSql2 = "update Manager set UserPassWord='" & MD5("123", 16) & "' where id=1 "
            ' UserClass, ProductClass, SellerClass and SupplierClass all share this layout: name,
            ' ParentID, description and InOrder, each with an identity ClassID.
            SysSql3 = "create   table  UserClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql4 = "create   table  UserMain(ID  int identity(1,1) primary key ,ClassID Int default 0,UserName Nvarchar(50),UserPassWord   varchar(50),UserLevel int default 0,MyName Nvarchar(50),Area Nvarchar(20),Telephone Nvarchar(50),Address Nvarchar(100),MyDescribe Nvarchar(250))"

            SysSql5 = "create   table  ProductClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql6 = "create   table  ProductMain(ID  int identity(1,1) primary key ,Barcode varchar(20),ClassID Int default 0, MyName   Nvarchar(50),Brand Nvarchar(20),Model Nvarchar(20),Standard Nvarchar(20),MyDescribe Nvarchar(100),PackageNum int default 0,Unit Nvarchar(5),PriceIn float default 0,PriceIn2 float default 0,PriceOut  float default 0,PriceOutVip float default 0,PriceWholeSale float default 0,PriceWholeSale2 float default 0,PriceWholeSale3 float default 0,InOrder int default 0,StoreNum float default 0,NormalStoreNum float default 0,RecordTime DateTime,IsValid Int default 0)"
            SysSql7 = "create   table  SellerClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql8 = "create   table  SellerMain(ID  int identity(1,1) primary key,MyName Nvarchar(50),ClassID Int default 0,UserLevel int default 0,Area Nvarchar(20),ContactName Nvarchar(20),Telephone Nvarchar(50),Address Nvarchar(100),MyDescribe Nvarchar(250))"
            SysSql9 = "create   table  SupplierClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql10 = "create   table  SupplierMain(ID  int identity(1,1) primary key,MyName Nvarchar(50),ClassID Int default 0,UserLevel int default 0,Area Nvarchar(20),ContactName Nvarchar(20),Telephone Nvarchar(50),Address Nvarchar(100),MyDescribe Nvarchar(250))"
            ' ProductIn rows refer to ProductMain through ProductID and to a ProductInList header
            ' through ProductInListID. ProductOut and ProductOutList below mirror this with
            ' SellerID. No foreign-key constraints are declared.
            SysSql11 = "create   table  ProductIn(ID  int identity(1,1) primary key ,ProductID Int default 0,InPrice float default 0,InNum  float default 0,ProductInListID Int default 0,RecordTime DateTime,IsValid Int default 0,MyDescribe Nvarchar(50))"
            SysSql12 = "create   table  ProductInList(ID  int identity(1,1) primary key ,CreatorID Int default 0,SupplierID Int default 0,RecordTime DateTime,MyDescribe Nvarchar(50))"
            SysSql13 = "create   table  ProductOut(ID  int identity(1,1) primary key ,ProductID Int default 0,OutPrice float default 0,OutNum  float default 0,ProductOutListID Int default 0,RecordTime DateTime,IsValid Int default 0,MyDescribe Nvarchar(50))"
            SysSql14 = "create   table  ProductOutList(ID  int identity(1,1) primary key ,CreatorID Int default 0,SellerID Int default 0,RecordTime DateTime,MyDescribe Nvarchar(50))"
            SysSql15 = "create   table  Config(ID  int identity(1,1) primary key ,CompanyName Nvarchar(50),ContactName Nvarchar(20),Telephone Nvarchar(50),Facsimile Nvarchar(50), MobileTelephone Nvarchar(50),PostalCode Nvarchar(10),Address Nvarchar(100),WebAddress Nvarchar(100),MyDescribe Nvarchar(250),MyNote Nvarchar(250),OtherInfo  Nvarchar(250),LeftMargin Int default 0,TopMargin Int default 0)"
            ' A single Config row is seeded with fixed company details and print margins
            ' LeftMargin 5 and TopMargin 5.
            SysSql16 = "insert into Config (CompanyName,ContactName,Telephone,Facsimile,MobileTelephone,PostalCode,Address,WebAddress,MyDescribe,MyNote,OtherInfo,LeftMargin,TopMargin) values('ZS8进销存管理系统','DRAMEZA','13000000000','13000000000','13000000000','510000','中国广东','http://www.drameza.example/','备注：本公司以电脑出单为准，请保留原单。          ZS8科技(TEL:13000000000)','','',5,5) "
            ' Placeholder user, supplier and seller rows, each with ClassID and UserLevel 1. The
            ' numbers are given as quoted strings and converted to int by the database.
            SysSql17 = "insert into UserMain(ClassID,UserName,UserPassWord,UserLevel,MyName,Area,Telephone,Address,MyDescribe) values('1','无名用户','123','1','NoName','NoArea','NoTelphone','NoAddress','NoDescribe')"
            SysSql18 = "insert into SupplierMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe) values('无名供应商','1','1','NoArea','NoName','NoTelephone','NoAddress','NoDescribe')"
            SysSql19 = "insert into SellerMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe)  values('无名代理商','1','1','NoArea','NoName','NoTelephone','NoAddress','NoDescribe')"
        Else
            ' now() is the Jet counterpart of getDate() in the SQL Server branch.
            Sql = "create   table  Manager(id  int identity(1,1) primary key  ,ClassID Int default 0, UserName   varchar(50), UserPassWord   varchar(50),UserLevel Int default 0, LastLoginTime DateTime default now(),LastLoginIp varchar(20)) "
            SysSql = "insert into Manager (ClassID,UserName,UserPassWord,UserLevel,LastLoginTime,LastLoginIp) values(0,'admin','" & MD5("123", 16) & "',0,Now(),'127.0.0.1') "
            SysSql2 = "update Manager set UserPassWord='" & MD5("123", 16) & "' where id=1 "
            SysSql3 = "create   table  UserClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql4 = "create   table  UserMain(ID  int identity(1,1) primary key ,ClassID Int default 0,UserName Nvarchar(50),UserPassWord   varchar(50),UserLevel int default 0,MyName Nvarchar(50),Area Nvarchar(20),Telephone Nvarchar(50),Address Nvarchar(100),MyDescribe Nvarchar(250))"

            SysSql5 = "create   table  ProductClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql6 = "create   table  ProductMain(ID  int identity(1,1) primary key ,Barcode varchar(20),ClassID Int default 0, MyName   Nvarchar(50),Brand Nvarchar(20),Model Nvarchar(20),Standard Nvarchar(20),MyDescribe Nvarchar(100),PackageNum int default 0,Unit Nvarchar(5),PriceIn float default 0,PriceIn2 float default 0,PriceOut  float default 0,PriceOutVip float default 0,PriceWholeSale float default 0,PriceWholeSale2 float default 0,PriceWholeSale3 float default 0,InOrder int default 0,StoreNum float default 0,NormalStoreNum float default 0,RecordTime DateTime,IsValid Int default 0)"
            SysSql7 = "create   table  SellerClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql8 = "create   table  SellerMain(ID  int identity(1,1) primary key,MyName Nvarchar(50),ClassID Int default 0,UserLevel int default 0,Area Nvarchar(20),ContactName Nvarchar(20),Telephone Nvarchar(50),Address Nvarchar(100),MyDescribe Nvarchar(250))"
            SysSql9 = "create   table  SupplierClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
            SysSql10 = "create   table  SupplierMain(ID  int identity(1,1) primary key,MyName Nvarchar(50),ClassID Int default 0,UserLevel int default 0,Area Nvarchar(20),ContactName Nvarchar(20),Telephone Nvarchar(50),Address Nvarchar(100),MyDescribe Nvarchar(250))"
            SysSql11 = "create   table  ProductIn(ID  int identity(1,1) primary key ,ProductID Int default 0,InPrice float default 0,InNum  float default 0,ProductInListID Int default 0,RecordTime DateTime,IsValid Int default 0,MyDescribe Nvarchar(50))"
            SysSql12 = "create   table  ProductInList(ID  int identity(1,1) primary key ,CreatorID Int default 0,SupplierID Int default 0,RecordTime DateTime,MyDescribe Nvarchar(50))"
            SysSql13 = "create   table  ProductOut(ID  int identity(1,1) primary key ,ProductID Int default 0,OutPrice float default 0,OutNum  float default 0,ProductOutListID Int default 0,RecordTime DateTime,IsValid Int default 0,MyDescribe Nvarchar(50))"
            SysSql14 = "create   table  ProductOutList(ID  int identity(1,1) primary key ,CreatorID Int default 0,SellerID Int default 0,RecordTime DateTime,MyDescribe Nvarchar(50))"
            SysSql15 = "create   table  Config(ID  int identity(1,1) primary key ,CompanyName Nvarchar(50),ContactName Nvarchar(20),Telephone Nvarchar(50),Facsimile Nvarchar(50), MobileTelephone Nvarchar(50),PostalCode Nvarchar(10),Address Nvarchar(100),WebAddress Nvarchar(100),MyDescribe Nvarchar(250),MyNote Nvarchar(250),OtherInfo  Nvarchar(250),LeftMargin Int default 0,TopMargin Int default 0)"
            SysSql16 = "insert into Config (CompanyName,ContactName,Telephone,Facsimile,MobileTelephone,PostalCode,Address,WebAddress,MyDescribe,MyNote,OtherInfo,LeftMargin,TopMargin) values('ZS8进销存管理系统','DRAMEZA','13000000000','13000000000','13000000000','510000','中国广东','http://www.drameza.example/','备注：本公司以电脑出单为准，请保留原单。          ZS8科技(TEL:13000000000)','','',5,5) "
            SysSql17 = "insert into UserMain(ClassID,UserName,UserPassWord,UserLevel,MyName,Area,Telephone,Address,MyDescribe) values('1','无名用户','123','1','NoName','NoArea','NoTelphone','NoAddress','NoDescribe')"
            SysSql18 = "insert into SupplierMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe) values('无名供应商','1','1','NoArea','NoName','NoTelephone','NoAddress','NoDescribe')"
            SysSql19 = "insert into SellerMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe)  values('无名代理商','1','1','NoArea','NoName','NoTelephone','NoAddress','NoDescribe')"
        End If
        ' ClassData supplies OpenDB, ExecuteCommand returning Boolean, and CloseDB. No connection
        ' string is passed to it here.
        Dim ExeData As New ClassData
        If ExeData.OpenDB() = True Then
            ' Only the first statement's result is checked. If creating Manager fails, for example
            ' because it already exists, none of the other statements run. The fixed order keeps
            ' each insert after the create of its table: Manager before SysSql and SysSql2,
            ' UserMain before SysSql17, SellerMain before SysSql19, SupplierMain before SysSql18
            ' and Config before SysSql16.
            If ExeData.ExecuteCommand(Sql) = True Then

                ExeData.ExecuteCommand(SysSql)
                ExeData.ExecuteCommand(SysSql2)
                ExeData.ExecuteCommand(SysSql3)
                ExeData.ExecuteCommand(SysSql4)
                ExeData.ExecuteCommand(SysSql5)
                ExeData.ExecuteCommand(SysSql6)
                ExeData.ExecuteCommand(SysSql7)
                ExeData.ExecuteCommand(SysSql8)
                ExeData.ExecuteCommand(SysSql9)
                ExeData.ExecuteCommand(SysSql10)
                ExeData.ExecuteCommand(SysSql11)
                ExeData.ExecuteCommand(SysSql12)
                ExeData.ExecuteCommand(SysSql13)
                ExeData.ExecuteCommand(SysSql14)
                ExeData.ExecuteCommand(SysSql15)
                ExeData.ExecuteCommand(SysSql16)
                ExeData.ExecuteCommand(SysSql17)
                ExeData.ExecuteCommand(SysSql18)
                ExeData.ExecuteCommand(SysSql19)
                ' Reported without looking at the results of the statements after the first.
                MsgBox("表创建成功!")

                ExeData.CloseDB()
                Return (True)
            Else
                MsgBox("数据表创建失败！" & vbLf & "如有其它问题，请联系技术人员(Q10000001)！")

                ExeData.CloseDB()
                Return (False)
            End If

        Else

            ' Leaves the Boolean result at its default False.
            Exit Function
        End If


    End Function

    ''' <summary>
    ''' Runs the same table creation directly, without the database step, and ignores the Boolean
    ''' result.
    ''' </summary>
    Private Sub CreateTableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateTableButton.Click
        CreateTable()

    End Sub

   
End Class
