' Stand-in for Microsoft SQL Server, which can't be had on Linux: a console program that listens on
' 127.0.0.1 (port 1433 unless --port gives another) and speaks the part of TDS that Mono's
' SqlClient uses with this program. Each database is a SQLite file <name>.db in the data folder
' (Data beside this program unless --data gives another); the program's T-SQL runs through SQLite
' after SqlTranslator. CREATE DATABASE, BACKUP, RESTORE, ALTER DATABASE ... SET OFFLINE/ONLINE and
' USE are done here on those files. Any login name and password are taken.
Imports System.Net
Imports System.Net.Sockets

Public Module Server

    Public DataFolder As String

    ''' <summary>Names of the databases set offline, which nobody may open until set online.</summary>
    Private ReadOnly Offline As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Arguments: --port N, --data FOLDER. Puts the starter ShopData database and an empty master
    ''' into the data folder where they are missing, then serves each client on its own thread.
    ''' </summary>
    Public Sub Main(ByVal Args() As String)
        Dim Port As Integer = 1433
        Dim Here As String = AppDomain.CurrentDomain.BaseDirectory
        DataFolder = Path.Combine(Here, "Data")
        For i = 0 To Args.Length - 2
            If Args(i) = "--port" Then Port = CInt(Args(i + 1))
            If Args(i) = "--data" Then DataFolder = Path.GetFullPath(Args(i + 1))
        Next
        Directory.CreateDirectory(DataFolder)
        If FileOf("ShopData") Is Nothing Then File.Copy(Path.Combine(Here, "ShopData.db"), Path.Combine(DataFolder, "ShopData.db"))
        If FileOf("master") Is Nothing Then Create("master")

        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & Port & ", data in " & DataFolder)
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient()
            Dim Serving As New Session(Client)
            Dim Worker As New Threading.Thread(AddressOf Serving.Run) With {.IsBackground = True}
            Worker.Start()
        Loop
    End Sub

    ''' <summary>The file of a database, its name matched without case; Nothing when there is none.</summary>
    Public Function FileOf(ByVal Name As String) As String
        For Each f In Directory.GetFiles(DataFolder, "*.db")
            If String.Equals(Path.GetFileNameWithoutExtension(f), Name, StringComparison.OrdinalIgnoreCase) Then Return f
        Next
        Return Nothing
    End Function

    Public Sub Create(ByVal Name As String)
        If FileOf(Name) IsNot Nothing Then Throw New SqlError(1801, "Database '" & Name & "' already exists. Choose a different database name.")
        SqliteConnection.CreateFile(Path.Combine(DataFolder, Name & ".db"))
    End Sub

    ''' <summary>The file of a database that exists and is online, else the error SQL Server gives.</summary>
    Public Function Usable(ByVal Name As String) As String
        Dim f As String = FileOf(Name)
        If f Is Nothing Then Throw New SqlError(911, "Database '" & Name & "' does not exist. Make sure that the name is entered correctly.")
        SyncLock Offline
            If Offline.Contains(Name) Then Throw New SqlError(942, "Database '" & Name & "' cannot be opened because it is offline.")
        End SyncLock
        Return f
    End Function

    Public Function Open(ByVal Name As String) As SqliteConnection
        Dim Connection As New SqliteConnection("Data Source=" & Usable(Name) & ";Default Timeout=30")
        Connection.Open()
        Return Connection
    End Function

    ''' <summary>BACKUP DATABASE ... TO DISK: a copy of the database file at that path.</summary>
    Public Sub Backup(ByVal Name As String, ByVal Disk As String)
        File.Copy(Usable(Name), Disk.Replace("\", "/"), True)
    End Sub

    ''' <summary>RESTORE DATABASE ... FROM DISK: the backup copied over the database file.</summary>
    Public Sub Restore(ByVal Name As String, ByVal Disk As String)
        Disk = Disk.Replace("\", "/")
        If Not File.Exists(Disk) Then Throw New SqlError(3201, "Cannot open backup device '" & Disk & "'. Operating system error 2(The system cannot find the file specified.).")
        File.Copy(Disk, If(FileOf(Name), Path.Combine(DataFolder, Name & ".db")), True)
    End Sub

    Public Sub SetOnline(ByVal Name As String, ByVal Online As Boolean)
        If FileOf(Name) Is Nothing Then Throw New SqlError(5011, "User does not have permission to alter database '" & Name & "', the database does not exist, or the database is not in a state that allows access checks.")
        SyncLock Offline
            If Online Then Offline.Remove(Name) Else Offline.Add(Name)
        End SyncLock
    End Sub
End Module

''' <summary>An error that goes back to the client with SQL Server's number for it.</summary>
Public Class SqlError
    Inherits Exception

    Public ReadOnly Number As Integer

    Public Sub New(ByVal Number As Integer, ByVal Message As String)
        MyBase.New(Message)
        Me.Number = Number
    End Sub
End Class
