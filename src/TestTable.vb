' Builds the shop database from two buttons: Button2 creates the ShopData database files on disk,
' and Button1 creates the application tables and seeds them with starting rows. Button2 works
' through the form's own connection and command fields. Button1 works only through ClassData, and
' its whole table script depends on OpenDB and on the result of the first CREATE TABLE. The script
' makes Manager, UserMain, ProductMain, SellerMain, SupplierMain and their four matching class
' tables, plus the stock-in and stock-out detail and list tables and a Config table.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO

Public Class TestTable
    ''' <summary>
    ''' Used only by Button2_Click to run CREATE DATABASE on the local default instance, as the
    ''' configured database user. Button1 opens its own connection through ClassData.
    ''' </summary>
    Dim ConnectionString As String = "Data Source=.;Initial Catalog=;User Id=" & DatabaseUser & ";Password=" & DatabasePassword & ";"
    Dim reader As SqlDataReader = Nothing
    ''' <summary>
    ''' conn and cmd are replaced with new objects on every Button2 click, so nothing from an
    ''' earlier click is reused.
    ''' </summary>
    Dim conn As SqlConnection = Nothing
    Dim cmd As SqlCommand = Nothing
    Dim sql As String = Nothing
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim MyClassData As ClassData

        Dim CreateManagerSql As String = "create   table  Manager(id  int identity(1,1) primary key ,ClassID Int default 0, UserName   varchar(50), UserPassWord   varchar(50),UserLevel Int default 0, LastLoginTime   DateTime,LastLoginIp varchar(20)) "
        ' Manager has identity(1,1), so in a freshly created table this insert gets id 1. That
        ' lets the update below find the row by id=1. Both statements store the value MD5 returns
        ' for the same arguments.
        Dim AddAdminSql As String = "insert into Manager (ClassID,UserName,UserPassWord,UserLevel,LastLoginTime,LastLoginIp) values('0','admin','" & MD5("123", 16) & "',0,getDate(),'127.0.0.1') "
        Dim SetAdminPasswordSql As String = "update Manager set UserPassWord='" & MD5("123", 16) & "' where id=1 "
        ' UserClass, ProductClass, SellerClass and SupplierClass share this column layout:
        ' identity ClassID, ClassName, ParentID defaulting to 0, ClassDescribe and InOrder.
        Dim CreateUserClassSql As String = "create   table  UserClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
        Dim CreateUserMainSql As String = "create   table  UserMain(ID  int identity(1,1) primary key,ClassID Int default 0,UserName Nvarchar(50),UserPassWord   varchar(50),UserLevel int default 0,MyName Nvarchar(50),Area Nvarchar(20),Telephone Nvarchar(20),Address Nvarchar(50),MyDescribe Nvarchar(100))"
        Dim CreateProductClassSql As String = "create   table  ProductClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
        Dim CreateProductMainSql As String = "create   table  ProductMain(ID  int identity(1,1) primary key ,Barcode varchar(20),ClassID Int default 0, MyName   Nvarchar(50),Model Nvarchar(20),Standard Nvarchar(20),MyDescribe Nvarchar(100),PackageNum int default 0,Unit Nvarchar(5),PriceIn float default 0,PriceIn2 float default 0,PriceOut  float default 0,PriceOutVip float default 0,PriceWholeSale float default 0,PriceWholeSale2 float default 0,PriceWholeSale3 float default 0,InOrder int default 0,StoreNum float default 0,NormalStoreNum float default 0,RecordTime DateTime,IsValid Int default 0)"
        Dim CreateSellerClassSql As String = "create   table  SellerClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
        Dim CreateSellerMainSql As String = "create   table  SellerMain(ID  int identity(1,1) primary key,MyName Nvarchar(50),ClassID Int default 0,UserLevel int default 0,Area Nvarchar(20),ContactName Nvarchar(20),Telephone Nvarchar(20),Address Nvarchar(50),MyDescribe Nvarchar(100))"
        Dim CreateSupplierClassSql As String = "create   table  SupplierClass(ClassID  int identity(1,1) primary key , ClassName   Nvarchar(50),ParentID Int default 0,ClassDescribe Nvarchar(100),InOrder int default 0) "
        Dim CreateSupplierMainSql As String = "create   table  SupplierMain(ID  int identity(1,1) primary key,MyName Nvarchar(50),ClassID Int default 0,UserLevel int default 0,Area Nvarchar(20),ContactName Nvarchar(20),Telephone Nvarchar(20),Address Nvarchar(50),MyDescribe Nvarchar(100))"
        ' ProductIn rows point to ProductMain through ProductID and to ProductInList through
        ' ProductInListID. No foreign keys are declared, so the database does not enforce these
        ' links. ProductOut and ProductOutList below follow the same pattern.
        Dim CreateProductInSql As String = "create   table  ProductIn(ID  int identity(1,1) primary key ,ProductID Int default 0,InPrice float default 0,InNum  float default 0,ProductInListID Int default 0,RecordTime DateTime,IsValid Int default 0)"
        Dim CreateProductInListSql As String = "create   table  ProductInList(ID  int identity(1,1) primary key ,CreatorID Int default 0,SupplierID Int default 0,RecordTime DateTime)"
        Dim CreateProductOutSql As String = "create   table  ProductOut(ID  int identity(1,1) primary key ,ProductID Int default 0,OutPrice float default 0,OutNum  float default 0,ProductOutListID Int default 0,RecordTime DateTime,IsValid Int default 0)"
        Dim CreateProductOutListSql As String = "create   table  ProductOutList(ID  int identity(1,1) primary key ,CreatorID Int default 0,SellerID Int default 0,RecordTime DateTime)"
        Dim CreateConfigSql As String = "create   table  Config(ID  int identity(1,1) primary key ,CompanyName Nvarchar(50),ContactName Nvarchar(20),Telephone Nvarchar(30),Facsimile Nvarchar(30), MobileTelephone Nvarchar(30),PostalCode Nvarchar(10),Address Nvarchar(100),WebAddress Nvarchar(100))"
        Dim AddConfigSql As String = "insert into Config (CompanyName,ContactName,Telephone,Facsimile,MobileTelephone,PostalCode,Address,WebAddress) values('示例进销存管理系统','示例','13000000000','13000000000','13000000000','510000','中国广东','http://www.shop-demo.example/') "
        ' The seed rows set ClassID to '1', the first identity value a class table would give, but
        ' this script inserts no rows into any class table. SQL Server converts the quoted numbers
        ' to the int columns implicitly.
        Dim AddUserSql As String = "insert into UserMain(ClassID,UserName,UserPassWord,UserLevel,MyName,Area,Telephone,Address,MyDescribe) values('1','无名用户','123','1','NoName','NoArea','NoTelphone','NoAddress','NoDescribe')"
        Dim AddSupplierSql As String = "insert into SupplierMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe) values('无名供应商','1','1','NoArea','NoName','NoTelephone','NoAddress','NoDescribe')"
        Dim AddSellerSql As String = "insert into SellerMain(MyName,ClassID,UserLevel,Area,ContactName,Telephone,Address,MyDescribe)  values('无名代理商','1','1','NoArea','NoName','NoTelephone','NoAddress','NoDescribe')"

        MyClassData = New ClassData

        '开始扔命令
        If MyClassData.OpenDB = True Then

            ' Only this first statement's result is checked. When ExecuteCommand reports failure,
            ' for example because Manager already exists from an earlier run, no other table is
            ' created and no seed row is inserted.
            If MyClassData.ExecuteCommand(CreateManagerSql) = True Then
                ' From here on the return values are ignored, so a failing statement does not stop
                ' the ones after it. The success message below appears as long as Manager itself
                ' was created.
                MyClassData.ExecuteCommand(AddAdminSql)
                MyClassData.ExecuteCommand(SetAdminPasswordSql)
                MyClassData.ExecuteCommand(CreateUserClassSql)
                MyClassData.ExecuteCommand(CreateUserMainSql)
                MyClassData.ExecuteCommand(CreateProductClassSql)
                MyClassData.ExecuteCommand(CreateProductMainSql)

                MyClassData.ExecuteCommand(CreateSellerClassSql)
                MyClassData.ExecuteCommand(CreateSellerMainSql)
                MyClassData.ExecuteCommand(CreateSupplierClassSql)
                MyClassData.ExecuteCommand(CreateSupplierMainSql)

                MyClassData.ExecuteCommand(CreateProductInSql)
                MyClassData.ExecuteCommand(CreateProductInListSql)
                MyClassData.ExecuteCommand(CreateProductOutSql)
                MyClassData.ExecuteCommand(CreateProductOutListSql)

                MyClassData.ExecuteCommand(CreateConfigSql)
                MyClassData.ExecuteCommand(AddConfigSql)

                MyClassData.ExecuteCommand(AddUserSql)
                MyClassData.ExecuteCommand(AddSupplierSql)
                MyClassData.ExecuteCommand(AddSellerSql)

                MsgBox("表创建成功!")
            Else
                MsgBox("SQL操作失败!")

            End If

            ' CloseDB is reached only when OpenDB returned True.
            MyClassData.CloseDB()
        End If
    End Sub

    Private Sub TestTable_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' The CREATE DATABASE statement below repeats this folder in its filename clauses.
        ' Changing the constant alone would create one folder while the files are placed in
        ' another.
        Const sqlDBPath As String = "D:\ShopData" '数据库文件的路径
        Dim CreateDatabaseSql As String
        ' Initial Catalog is empty, so the connection opens in the login's default database, which
        ' lets CREATE DATABASE run before ShopData exists.
        conn = New SqlConnection(ConnectionString)

        If conn.State <> ConnectionState.Open Then
            conn.Open()
        End If

        '创建数据库目录文件
        If Directory.Exists(sqlDBPath) = False Then
            ' The folder is created before the database, and nothing here removes it if CREATE
            ' DATABASE fails. After such a failure, the next click hits the existing-folder branch
            ' and stops.
            Directory.CreateDirectory(sqlDBPath)
        Else
            ' An existing folder is treated as a sign of an earlier install. The method closes the
            ' connection and returns without running CREATE DATABASE.
            MsgBox("检测到目录(" & sqlDBPath & ") 存在！如目录下有数据库请直接附加！若无请先删除目录。")
            conn.Close()
            Exit Sub
        End If

        '创建数据库
        CreateDatabaseSql = "CREATE DATABASE ShopData ON PRIMARY (Name=ShopData_data, " _
                   & "filename = 'D:\ShopData\ShopData.mdf', size=3,maxsize=5, " _
                   & "filegrowth=10%) log on(name=ShopData_log, " _
                   & "filename='D:\ShopData\ShopData.ldf',size=3,maxsize=20,filegrowth=1)"

        ' Sizes without a unit are in megabytes. The data file starts at 3 MB, grows by 10% (3 →
        ' 3.3 MB) and is capped at 5 MB. The log starts at 3 MB, grows 1 MB at a time and is
        ' capped at 20 MB.
        cmd = New SqlCommand(CreateDatabaseSql, conn)

        Try
            cmd.ExecuteNonQuery()
            MsgBox("数据库创建成功！")
        Catch err As SqlException
            MessageBox.Show(err.Message.ToString())
        End Try
        conn.Close()

    End Sub
End Class
