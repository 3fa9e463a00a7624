' Part of the SQL Server stand-in: one client connection, from pre-login to its last request
' (MS-TDS 2.2.6 client messages: PRELOGIN, LOGIN7, SQLBatch, RPC, Transaction Manager, Attention).
Imports System.Net.Sockets
Imports System.Data.OleDb.SqlTranslator

Friend Class Session
    Private ReadOnly Client As TcpClient
    Private Tds As TdsStream
    Private LoginDatabase As String
    Private Database As String
    ''' <summary>The SQLite connection of the present request, or of the open transaction.</summary>
    Private Connection As SqliteConnection
    Private Transaction As SqliteTransaction
    Private TransactionId As Long
    ''' <summary>@@IDENTITY: the last identity this session inserted, kept across its SQLite connections.</summary>
    Private Identity As String = "null"
    Private Shared LastTransactionId As Long

    ''' <summary>A database name: a word, [bracketed], 'quoted' or a @parameter.</summary>
    Private Const NamePattern As String = "(\[(?:[^\]]|\]\])+\]|N?'(?:[^']|'')*'|@?\w+)"

    Public Sub New(ByVal Client As TcpClient)
        Me.Client = Client
    End Sub

    Public Sub Run()
        Try
            Tds = New TdsStream(Client.GetStream())
            Do
                Dim Type, Status As Byte
                Dim Message() As Byte = Tds.Read(Type, Status)
                If Message Is Nothing Then Exit Do
                ' A pooled connection's next request asks for a reset: back to the login's database,
                ' and (unless told to keep it) without the transaction it had.
                If (Status And &H8) <> 0 AndAlso Transaction IsNot Nothing Then EndTransaction(False)
                If (Status And &H18) <> 0 Then Database = LoginDatabase
                Dim Reply As New Tokens
                Select Case Type
                    Case &H12
                        Tds.Send(PreLogin())
                        Continue Do
                    Case &H10
                        Dim Accepted As Boolean = Login(Message, Reply)
                        Tds.Send(Reply.ToArray())
                        If Not Accepted Then Exit Do
                        Tds.PacketSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(Message, 8)))
                        Continue Do
                    Case 1
                        Dim Skip As Integer = BitConverter.ToInt32(Message, 0)
                        Execute(Encoding.Unicode.GetString(Message, Skip, Message.Length - Skip), Nothing, Reply, False)
                    Case 3
                        Rpc(Message, Reply)
                    Case &HE
                        TransactionRequest(Message, Reply)
                    Case 6
                        Reply.Done(&HFD, &H20, 0, 0)
                    Case Else
                        Exit Do
                End Select
                Tds.Send(Reply.ToArray())
            Loop
        Catch ex As Exception
            ' A client gone mid-reply, or a message this stand-in cannot read, ends the session.
            If Not TypeOf ex Is IOException Then Console.Error.WriteLine(ex)
        Finally
            If Transaction IsNot Nothing Then EndTransaction(False)
            Client.Close()
        End Try
    End Sub

    ''' <summary>The PRELOGIN reply: version 15.0.2000, encryption not supported, instance ok, no MARS.</summary>
    Private Shared Function PreLogin() As Byte()
        Dim Options()() As Byte = {New Byte() {15, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim Head As New List(Of Byte)
        Dim Data As New List(Of Byte)
        Dim Offset As Integer = Options.Length * 5 + 1
        For i = 0 To Options.Length - 1
            Head.AddRange({CByte(i), CByte(Offset >> 8), CByte(Offset And 255), CByte(0), CByte(Options(i).Length)})
            Data.AddRange(Options(i))
            Offset += Options(i).Length
        Next
        Head.Add(&HFF)
        Head.AddRange(Data)
        Return Head.ToArray()
    End Function

    ''' <summary>
    ''' LOGIN7: takes any user and password; refuses a database that does not exist or is offline.
    ''' </summary>
    Private Function Login(ByVal M() As Byte, ByVal Reply As Tokens) As Boolean
        Dim Text = Function(At As Integer) Encoding.Unicode.GetString(M, BitConverter.ToUInt16(M, At), 2 * BitConverter.ToUInt16(M, At + 2))
        Dim Wanted As String = Text(68)
        If Wanted = "" Then Wanted = "master"
        Try
            LoginDatabase = Path.GetFileNameWithoutExtension(Usable(Wanted))
        Catch ex As SqlError
            Reply.Message(4060, 11, "Cannot open database """ & Wanted & """ requested by the login. The login failed.")
            Reply.Message(18456, 14, "Login failed for user '" & Text(40) & "'.")
            Reply.Done(&HFD, 2, 0, 0)
            Return False
        End Try
        Database = LoginDatabase
        Reply.EnvChange(1, Database, "master")
        Reply.Message(5701, 0, "Changed database context to '" & Database & "'.")
        Reply.EnvChange(7, Tokens.Collation, New Byte() {})
        Reply.EnvChange(2, "us_english", "")
        Reply.LoginAck()
        Reply.EnvChange(4, CStr(BitConverter.ToInt32(M, 8)), "4096")
        Reply.Done(&HFD, 0, 0, 0)
        Return True
    End Function

    ''' <summary>
    ''' An RPC request: sp_executesql (by name or as procedure 10) with its statement, the
    ''' declaration of its parameters, and their values.
    ''' </summary>
    Private Sub Rpc(ByVal M() As Byte, ByVal Reply As Tokens)
        Dim At As Integer = BitConverter.ToInt32(M, 0)
        Dim NameLength As Integer = BitConverter.ToUInt16(M, At)
        Dim Procedure As String
        If NameLength = &HFFFF Then
            Procedure = If(BitConverter.ToUInt16(M, At + 2) = 10, "sp_executesql", "#" & BitConverter.ToUInt16(M, At + 2))
            At += 6
        Else
            Procedure = Encoding.Unicode.GetString(M, At + 2, NameLength * 2)
            At += 4 + NameLength * 2
        End If
        Dim Values As New List(Of Object)
        Dim Pars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Try
            While At < M.Length
                Dim Name As String = Encoding.Unicode.GetString(M, At + 1, M(At) * 2)
                At += 2 + M(At) * 2
                Values.Add(ReadValue(M, At))
                If Values.Count > 2 Then Pars(Name) = Values.Last
            End While
            If Not Procedure.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(2812, "Could not find stored procedure '" & Procedure & "'.")
        Catch ex As SqlError
            Reply.Message(ex.Number, 16, ex.Message)
            Reply.Done(&HFE, 2, 0, 0)
            Return
        End Try
        Execute(CStr(Values(0)), Pars, Reply, True)
    End Sub

    ''' <summary>
    ''' One parameter value, of the types SqlClient sends for text: NVARCHAR (up to 4000 characters,
    ''' or as NVARCHAR(MAX) in chunks) and NTEXT.
    ''' </summary>
    Private Shared Function ReadValue(ByVal M() As Byte, ByRef At As Integer) As Object
        Dim Type As Byte = M(At)
        Dim Bytes As New MemoryStream
        If Type = &HE7 AndAlso BitConverter.ToUInt16(M, At + 1) = &HFFFF Then
            At += 8
            If BitConverter.ToInt64(M, At) = -1 Then At += 8 : Return DBNull.Value
            At += 8
            Do
                Dim Chunk As Integer = BitConverter.ToInt32(M, At)
                Bytes.Write(M, At + 4, Chunk)
                At += 4 + Chunk
                If Chunk = 0 Then Exit Do
            Loop
        ElseIf Type = &HE7 Then
            Dim Length As Integer = BitConverter.ToUInt16(M, At + 8)
            At += 10
            If Length = &HFFFF Then Return DBNull.Value
            Bytes.Write(M, At, Length)
            At += Length
        ElseIf Type = &H63 Then
            Dim Length As Integer = BitConverter.ToInt32(M, At + 10)
            At += 14
            If Length = -1 Then Return DBNull.Value
            Bytes.Write(M, At, Length)
            At += Length
        Else
            Throw New SqlError(8016, "The stand-in takes no parameter of TDS type 0x" & Hex(Type) & ".")
        End If
        Return Encoding.Unicode.GetString(Bytes.ToArray())
    End Function

    ''' <summary>
    ''' A Transaction Manager request: begin (5), commit (7) or rollback (8), each told back as an
    ''' ENVCHANGE carrying the transaction's descriptor.
    ''' </summary>
    Private Sub TransactionRequest(ByVal M() As Byte, ByVal Reply As Tokens)
        Dim At As Integer = BitConverter.ToInt32(M, 0)
        Dim Request As Integer = BitConverter.ToUInt16(M, At)
        Try
            Select Case Request
                Case 5
                    BeginTransaction(Reply)
                Case 7, 8
                    If Transaction Is Nothing Then Throw New SqlError(3902, "The " & If(Request = 7, "COMMIT", "ROLLBACK") & " TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                    Dim Ended() As Byte = BitConverter.GetBytes(TransactionId)
                    EndTransaction(Request = 7)
                    Reply.EnvChange(If(Request = 7, 9, 10), New Byte() {}, Ended)
                    ' After the name, a flag asks for a new transaction at once.
                    If (M(At + 3 + 2 * M(At + 2)) And 1) = 1 Then BeginTransaction(Reply)
                Case Else
                    Throw New SqlError(8509, "The stand-in takes no transaction request of type " & Request & ".")
            End Select
            Reply.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            Reply.Message(If(TypeOf ex Is SqlError, CType(ex, SqlError).Number, 50000), 16, ex.Message)
            Reply.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    Private Sub BeginTransaction(ByVal Reply As Tokens)
        If Connection Is Nothing Then Connection = Open(Database)
        Transaction = Connection.BeginTransaction()
        TransactionId = Threading.Interlocked.Increment(LastTransactionId)
        Reply.EnvChange(8, BitConverter.GetBytes(TransactionId), New Byte() {})
    End Sub

    Private Sub EndTransaction(ByVal Commit As Boolean)
        Try
            If Commit Then Transaction.Commit() Else Transaction.Rollback()
        Finally
            Transaction = Nothing
            Connection.Close()
            Connection = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs a batch statement by statement. Each statement ends with a DONE (DONEINPROC in a
    ''' procedure) that says more follows; the first error ends the batch with an ERROR token.
    ''' </summary>
    Private Sub Execute(ByVal Sql As String, ByVal Pars As Dictionary(Of String, Object), ByVal Reply As Tokens, ByVal InProcedure As Boolean)
        Dim Status As Integer = 0
        Try
            For Each Statement In Statements(Sql)
                Run(Statement, If(Pars, New Dictionary(Of String, Object)), Reply, If(InProcedure, &HFF, &HFD))
            Next
        Catch ex As Exception
            Reply.Message(If(TypeOf ex Is SqlError, CType(ex, SqlError).Number, 50000), 16, ex.Message)
            Status = 2
        Finally
            If Transaction Is Nothing AndAlso Connection IsNot Nothing Then
                Connection.Close()
                Connection = Nothing
            End If
        End Try
        Reply.Done(If(InProcedure, &HFE, &HFD), Status, 0, 0)
    End Sub

    ''' <summary>
    ''' The statements of a batch: split at semicolons outside quotes, and a leading USE name taken
    ''' as a statement of its own, as in "use master ALTER DATABASE ...".
    ''' </summary>
    Private Shared Function Statements(ByVal Sql As String) As List(Of String)
        Dim List As New List(Of String)
        For Each Part In Regex.Split(Sql, ";(?=(?:[^']*'[^']*')*[^']*$)")
            Dim Use As Match = Regex.Match(Part, "^\s*use\s+" & NamePattern & "(?=\s+\S)", RegexOptions.IgnoreCase)
            If Use.Success Then
                List.Add(Use.Value)
                Part = Part.Substring(Use.Length)
            End If
            If Part.Trim() <> "" Then List.Add(Part)
        Next
        Return List
    End Function

    ''' <summary>A name as written: a @parameter's value, [a]]b] as a]b, 'O''Shop' as O'Shop.</summary>
    Private Shared Function NameOf_(ByVal Text As String, ByVal Pars As Dictionary(Of String, Object)) As String
        If Text.StartsWith("@") Then
            If Not Pars.ContainsKey(Text) Then Throw New SqlError(137, "Must declare the scalar variable """ & Text & """.")
            Return CStr(Pars(Text))
        End If
        If Text.StartsWith("[") Then Return Text.Substring(1, Text.Length - 2).Replace("]]", "]")
        If Text.EndsWith("'") Then Return Text.Substring(Text.IndexOf("'") + 1, Text.Length - Text.IndexOf("'") - 2).Replace("''", "'")
        Return Text
    End Function

    ''' <summary>
    ''' One statement: USE, CREATE DATABASE, BACKUP, RESTORE and ALTER DATABASE ... SET ONLINE/OFFLINE
    ''' are done here; anything else runs through SQLite in the present database.
    ''' </summary>
    Private Sub Run(ByVal Sql As String, ByVal Pars As Dictionary(Of String, Object), ByVal Reply As Tokens, ByVal DoneToken As Byte)
        Dim Own = Function(Pattern As String) Regex.Match(Sql, "^\s*" & Pattern.Replace("NAME", NamePattern), RegexOptions.IgnoreCase)
        Dim m As Match = Own("use\s+NAME\s*$")
        If m.Success Then
            Dim Old As String = Database
            Database = Path.GetFileNameWithoutExtension(Usable(NameOf_(m.Groups(1).Value, Pars)))
            If Transaction Is Nothing AndAlso Connection IsNot Nothing Then
                Connection.Close()
                Connection = Nothing
            End If
            Reply.EnvChange(1, Database, Old)
            Reply.Message(5701, 0, "Changed database context to '" & Database & "'.")
        ElseIf Own("create\s+database\s+NAME").Success Then
            Create(NameOf_(Own("create\s+database\s+NAME").Groups(1).Value, Pars))
        ElseIf Own("backup\s+database\s+NAME\s+to\s+disk\s*=\s*NAME").Success Then
            m = Own("backup\s+database\s+NAME\s+to\s+disk\s*=\s*NAME")
            Backup(NameOf_(m.Groups(1).Value, Pars), NameOf_(m.Groups(2).Value, Pars))
        ElseIf Own("restore\s+database\s+NAME\s+from\s+disk\s*=\s*NAME").Success Then
            m = Own("restore\s+database\s+NAME\s+from\s+disk\s*=\s*NAME")
            Restore(NameOf_(m.Groups(1).Value, Pars), NameOf_(m.Groups(2).Value, Pars))
        ElseIf Own("alter\s+database\s+NAME\s+set\s+(offline|online)\b").Success Then
            m = Own("alter\s+database\s+NAME\s+set\s+(offline|online)\b")
            SetOnline(NameOf_(m.Groups(1).Value, Pars), m.Groups(2).Value.ToLower() = "online")
        Else
            RunSqlite(Sql, Pars, Reply, DoneToken)
            Return
        End If
        Reply.Done(DoneToken, 1, 0, 0)
    End Sub

    ''' <summary>
    ''' Runs a statement on the database's SQLite file. Rows come back whole, each column typed
    ''' by its values (else by its declared type).
    ''' </summary>
    Private Sub RunSqlite(ByVal Sql As String, ByVal Pars As Dictionary(Of String, Object), ByVal Reply As Tokens, ByVal DoneToken As Byte)
        If Connection Is Nothing Then Connection = Open(Database)
        Using Command As SqliteCommand = Connection.CreateCommand()
            Command.CommandText = ToSqlite(Regex.Replace(Sql, "@@identity\b", Identity, RegexOptions.IgnoreCase))
            Command.Transaction = Transaction
            For Each p In Pars
                If Sql.IndexOf(p.Key, StringComparison.OrdinalIgnoreCase) >= 0 Then Command.Parameters.Add(New SqliteParameter(p.Key, p.Value))
            Next
            Using Reader As SqliteDataReader = Command.ExecuteReader()
                If Reader.FieldCount = 0 Then
                    Reply.Done(DoneToken, &H11, 0, Math.Max(0, Reader.RecordsAffected))
                    Reader.Close()
                    If Regex.IsMatch(Sql, "^\s*insert\b", RegexOptions.IgnoreCase) Then Identity = CStr(New SqliteCommand("select last_insert_rowid()", Connection, Transaction).ExecuteScalar())
                    Return
                End If
                Dim Rows As New List(Of Object())
                While Reader.Read()
                    Dim Values(Reader.FieldCount - 1) As Object
                    Reader.GetValues(Values)
                    Rows.Add(Values)
                End While
                Dim Columns As New List(Of Column)
                For i = 0 To Reader.FieldCount - 1
                    Dim c As Integer = i
                    Columns.Add(New Column With {.Name = Reader.GetName(c), .Kind = KindOf(Reader.GetDataTypeName(c), Rows.Select(Function(r) r(c)))})
                Next
                Reply.Columns(Columns)
                For Each r In Rows
                    Reply.Row(Columns, r)
                Next
                Reply.Done(DoneToken, &H11, &HC1, Rows.Count)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' D when every value is a date, I or L when every one is a whole number (L past Int32), F when
    ''' all are numbers, else S; with no values, the declared type decides.
    ''' </summary>
    Private Shared Function KindOf(ByVal Declared As String, ByVal Values As IEnumerable(Of Object)) As Char
        Dim Seen As List(Of Object) = Values.Where(Function(v) v IsNot Nothing AndAlso Not TypeOf v Is DBNull).ToList()
        If Seen.Count = 0 Then
            Declared = If(Declared, "").ToLowerInvariant()
            If Declared.Contains("int") Then Return "I"c
            If Regex.IsMatch(Declared, "float|real|doub|dec|num|money") Then Return "F"c
            If Declared.Contains("date") Then Return "D"c
            Return "S"c
        End If
        If Seen.All(Function(v) TypeOf v Is Date) Then Return "D"c
        If Seen.All(Function(v) TypeOf v Is Integer Or TypeOf v Is Long Or TypeOf v Is Short Or TypeOf v Is Byte) Then
            Return If(Seen.All(Function(v) CLng(v) >= Integer.MinValue And CLng(v) <= Integer.MaxValue), "I"c, "L"c)
        End If
        If Seen.All(Function(v) TypeOf v Is Double Or TypeOf v Is Single Or TypeOf v Is Decimal Or TypeOf v Is Integer Or TypeOf v Is Long) Then Return "F"c
        Return "S"c
    End Function
End Class
