Imports System.Data.OleDb
''' <summary>
''' Holds process-wide state in public fields that any form can read or overwrite: connection
''' strings, company and contact details, registration fields, database settings, the logged-in user
''' and level, the ProductAccess values, a money total and print margins. sqlConnectionNew stays
''' Nothing until a NewOpenDB routine builds an OleDbConnection from one of the strings, stores it
''' there and opens it.
''' </summary>
Module Modcon
    '基本连接信息

    Public ConnectStringLocal = "provider=microsoft.jet.oledb.4.0; User ID=Admin ;" &
                                      "Persist Security Info=False;" &
                                      "Jet OLEDB:Database Password=<DB_PASSWORD>;" & "data source=" & Application.StartupPath & "\ShopData.mdb "
    ''' <summary>
    ''' Holds the same text as ConnectStringLocal: the Jet 4.0 provider with ShopData.mdb in the
    ''' startup folder, so the path follows the executable.
    ''' </summary>
    Public ConnectString As String = "provider=microsoft.jet.oledb.4.0; User ID=Admin ;" &
                                      "Persist Security Info=False;" &
                                     "Jet OLEDB:Database Password=<DB_PASSWORD>;" & "data source=" & Application.StartupPath & "\ShopData.mdb "

    Public ConnectStringSSL As String = "Data Source=ADMIN;Persist Security Info=True;User ID=abc;Password=<PASSWORD>"

    Public sqlConnectionA As OleDbConnection
    Public CompanyName As String
    Public ContactName As String
    Public Telephone As String
    Public Facsimile As String
    Public MobileTelephone As String
    Public PostalCode As String
    Public Address As String
    Public WebAddress As String
    Public Describe As String
    Public MyNote As String
    Public OtherInfo As String
    Public ProductID As Integer
    Public TTID As String
    Public TTname As String
    Public TTDept As String
    Public strSqlAsk As String
    Public strNowTime As Date
    Public sqlConnectionNew As System.Data.OleDb.OleDbConnection

    Public TestStr As String = ""
    Public SoftInfo As String = "ZS8进销存管理软件"
    Public PrintInfo As String = "备注：本公司以电脑出单为准，请保留原单。" & Space(10) & "ZS8科技(TEL:010-55501234)"
    Public SoftVersion As Boolean = False
    Public IsRegister As Boolean = False
    Public MachineCode As String = ""
    Public RegisterCode As String = ""
    ''' <summary>
    ''' None of the connection strings above reads these database settings.
    ''' </summary>
    Public DatabaseAddress As String = "127.0.0.1"
    Public DatabaseName As String = "ShopData"
    Public DatabaseUser As String = "sa"
    Public DatabasePassword As String = ""
    Public DatabaseConnect As Boolean = False
    Public IsConfig As Boolean = False
    Public TryRegisterNum As Integer = 0

    Public ProductAccessState As Integer = 0
    Public ProductAccessRowID As Integer = 0
    Public ProductAccessPrice As Double = 0
    Public ProductAccessNum As Double = 0
    Public ProductAccessStoreNum As Double = 0

    Public ProductAccessName As String = ""
    Public ProductAccessID As Integer = 0
    Public ProductAccessIOID As Integer = 0
    Public ProductAccessDescribe As String = ""
    Public IsProductAccessDescribe As Boolean = False

    Public UserID As Integer = 0
    Public UserName As String = ""
    Public UserRealName As String = ""
    Public UserLevel As Integer = 0

    Public MoneyCount As Double = 0

    Public LeftMargin As Integer = 0
    Public TopMargin As Integer = 0

    Public enableIntever As Integer = 1000
    '如果不需要申请码，将enableIntever 置为1000，否则为1-1000之间
    ''''打开数据库
    Public Sub NewOpenDB()
        ' The connection is stored before Open, so if Open throws, sqlConnectionNew holds an
        ' unopened connection.
        sqlConnectionNew = New System.Data.OleDb.OleDbConnection(ConnectString)
        sqlConnectionNew.Open()
    End Sub
    '本地数据库连接方式
    Public Sub NewOpenDBLocal()

        sqlConnectionNew = New System.Data.OleDb.OleDbConnection(ConnectStringLocal)
        sqlConnectionNew.Open()
    End Sub
    Public Sub NewOpenDBSSL()
        ' Whichever of the three routines ran last decides what sqlConnectionNew points at.
        sqlConnectionNew = New System.Data.OleDb.OleDbConnection(ConnectStringSSL)
        sqlConnectionNew.Open()
    End Sub

End Module
