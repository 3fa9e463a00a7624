' Stand-in for System.Data.OleDb: Mono's throws "OleDb is not implemented", and Linux has no Jet
' engine. A Jet connection string (provider=microsoft.jet.oledb.4.0; data source=...\ShopData.mdb)
' opens the SQLite file at that path through Mono.Data.Sqlite, and the Jet SQL is turned into
' SQLite's by SqlTranslator. A connection string that names no provider goes to SQL Server through
' SqlClient, as the SQL Server provider would. Engine errors surface as OleDbException.
' A reader takes its rows at once, so that one left open holds no lock, as under Jet.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Friend Inner As DbConnection
        Friend IsJet As Boolean
        Private m_ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            Me.ConnectionString = ConnectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                m_ConnectionString = value
                Dim Builder As New DbConnectionStringBuilder With {.ConnectionString = value}
                IsJet = Builder.ContainsKey("provider")
                If IsJet Then
                    Dim Path As String = Builder("data source").ToString.Trim.Replace("\", "/")
                    Inner = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path & ";FailIfMissing=True;Default Timeout=30")
                Else
                    Inner = New SqlClient.SqlConnection(value)
                End If
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Inner.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            Try
                Inner.Open()
            Catch ex As Exception When IsJet And TypeOf ex Is DbException
                Throw New OleDbException("Could not find file '" & Inner.DataSource & "'.", ex)
            Catch ex As DbException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal DatabaseName As String)
            Inner.ChangeDatabase(DatabaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal IsolationLevel As IsolationLevel) As DbTransaction
            If State <> ConnectionState.Open Then Throw New InvalidOperationException("BeginTransaction requires an open connection.")
            ' The requested isolation level is dropped and the engine's default is used, whereas
            ' OleDb hands it to the provider.
            Return New OleDbTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public Class OleDbTransaction
        Inherits DbTransaction

        Friend Inner As DbTransaction
        Private m_Connection As OleDbConnection

        Friend Sub New(ByVal Connection As OleDbConnection, ByVal Inner As DbTransaction)
            m_Connection = Connection
            Me.Inner = Inner
        End Sub

        ''' <summary>
        ''' Nothing once the transaction is committed or rolled back.
        ''' </summary>
        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return m_Connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Try
                Inner.Commit()
            Catch ex As DbException
                Throw New OleDbException(ex.Message, ex)
            End Try
            m_Connection = Nothing
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
            m_Connection = Nothing
        End Sub
    End Class

    Public Class OleDbParameter
        ''' <summary>
        ''' Only Value is held; the name, type, size and direction of OleDb's parameter have no
        ''' counterpart here.
        ''' </summary>
        Public Property Value As Object
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private m_Connection As OleDbConnection
        Private m_Transaction As OleDbTransaction
        Private m_Inner As DbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Me.CommandText = CommandText
            m_Connection = Connection
        End Sub

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection, ByVal Transaction As OleDbTransaction)
            Me.New(CommandText, Connection)
            m_Transaction = Transaction
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        ''' <summary>
        ''' Bound by position to the ? marks of the command text.
        ''' </summary>
        Public Shadows ReadOnly Property Parameters As New Collections.Generic.List(Of OleDbParameter)

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return m_Connection
            End Get
            Set(ByVal value As DbConnection)
                m_Connection = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return m_Transaction
            End Get
            Set(ByVal value As DbTransaction)
                m_Transaction = value
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return InnerCommand().Parameters
            End Get
        End Property

        ''' <summary>
        ''' The engine's command for the present text, connection and transaction.
        ''' </summary>
        Private Function InnerCommand() As DbCommand
            ' A command with no connection fails here with a null reference, where OleDb throws
            ' InvalidOperationException.
            If m_Inner Is Nothing Then m_Inner = m_Connection.Inner.CreateCommand()
            m_Inner.CommandText = If(m_Connection.IsJet, SqlTranslator.ToSqlite(CommandText), CommandText)
            m_Inner.CommandTimeout = CommandTimeout
            m_Inner.Transaction = If(m_Transaction Is Nothing, Nothing, m_Transaction.Inner)
            m_Inner.Parameters.Clear()
            For Each Parameter In Parameters
                Dim p As DbParameter = m_Inner.CreateParameter()
                p.Value = Parameter.Value
                m_Inner.Parameters.Add(p)
            Next
            Return m_Inner
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Try
                Return InnerCommand().ExecuteNonQuery()
            Catch ex As DbException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Try
                Return InnerCommand().ExecuteScalar()
            Catch ex As DbException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Shadows Function ExecuteReader(ByVal Behavior As CommandBehavior) As OleDbDataReader
            Return New OleDbDataReader(ExecuteDbDataReader(Behavior))
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal Behavior As CommandBehavior) As DbDataReader
            Try
                Return InnerCommand().ExecuteReader(Behavior)
            Catch ex As DbException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ''' <summary>
        ''' Empty in this stub, unlike OleDb, which asks the provider to cancel the running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Empty in this stub, whereas OleDb's Prepare has the provider prepare the command.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return InnerCommand().CreateParameter()
        End Function
    End Class

    ''' <summary>
    ''' Holds the rows, read at once: Jet lets other connections write while a reader is left open,
    ''' but SQLite would keep its lock until the reader is closed, and not every caller closes it.
    ''' </summary>
    Public Class OleDbDataReader
        Private Names As New Collections.Generic.List(Of String)
        Private Rows As New Collections.Generic.List(Of Object())
        Private Row As Integer = -1

        Friend Sub New(ByVal Inner As DbDataReader)
            For i = 0 To Inner.FieldCount - 1
                Names.Add(Inner.GetName(i))
            Next
            While Inner.Read()
                Dim Values(Inner.FieldCount - 1) As Object
                Inner.GetValues(Values)
                Rows.Add(Values)
            End While
            Inner.Close()
        End Sub

        Public Function Read() As Boolean
            Row += 1
            Return Row < Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                Return Rows(Row)(Names.FindIndex(Function(n) String.Equals(n, Name, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Ordinal As Integer) As Object
            Get
                Return Rows(Row)(Ordinal)
            End Get
        End Property

        Public Sub Close()
        End Sub
    End Class

    ''' <summary>
    ''' Only a parameterless constructor and DbDataAdapter's members; OleDb's adapter also takes a
    ''' select command text and a connection.
    ''' </summary>
    Public Class OleDbDataAdapter
        Inherits DbDataAdapter
    End Class

    ''' <summary>
    ''' No Errors collection here, unlike OleDb's exception, which lists each provider error.
    ''' </summary>
    Public Class OleDbException
        Inherits Runtime.InteropServices.ExternalException

        Friend Sub New(ByVal Message As String, ByVal Inner As Exception)
            MyBase.New(Message, Inner)
            Source = Inner.Source
        End Sub
    End Class

End Namespace
