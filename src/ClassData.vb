''' <summary>
''' Wraps one OLE DB connection that every method shares. A caller opens it with OpenDB, OpenDBLocal
''' or OpenDBSSL, which take their connection strings from modcon, then runs queries and commands on
''' it, and finally calls CloseDB. The statement methods each begin a transaction on that
''' connection, commit on success and roll back on an OleDbException, so the connection must already
''' be open. Database errors go to ErrorMessage, which appends a row to an XML log and can show a
''' message box. The methods then report failure by returning False or Nothing instead of
''' rethrowing.
''' </summary>
Public Class ClassData
    ''' <summary>
    ''' Created once with the object and reused by every command built below, so all the Open
    ''' methods set the connection string on this same instance.
    ''' </summary>
    Private m_Connection As New OleDb.OleDbConnection
    Private strServer As String
    Private strUser As String
    Private strPassWord As String
    Private strDatabase As String


    '表示主要登陆用户的ID
    Public strUserID As String

    '只读属性，返回当前的数据库连接
    Public ReadOnly Property ActiveConnection() As OleDb.OleDbConnection
        Get
            ActiveConnection = m_Connection
        End Get
    End Property
    '只读属性，返回当前定义的服务器实例名称
    '也可供外部程序设置所要连接的服务器实例名称
    Public Property Server() As String
        Get
            Server = strServer
        End Get
        Set(ByVal value As String)
            strServer = value
        End Set
    End Property
    '返回或者设置登陆数据库的用户名称
    Public Property User() As String
        Get
            User = strUser
        End Get
        Set(ByVal value As String)
            strUser = value
        End Set
    End Property

    ' 返回或者设置登陆数据库使用的密码
    Public Property PassWord() As String
        Get
            PassWord = strPassWord
        End Get
        Set(ByVal value As String)
            strPassWord = value
        End Set
    End Property
    ' 返回或者设置所连接的数据库
    Public Property DataBase() As String
        Get
            DataBase = strDatabase
        End Get
        Set(ByVal value As String)
            strDatabase = value
        End Set
    End Property

    '处理数据库独产生的错误程序
    Private Sub ErrorMessage(ByVal errInfo As System.Data.OleDb.OleDbException, ByVal mModule As String, ByVal mUserID As String, Optional ByVal showMsg As Boolean = True)

        '错误包括用户级别产生的错误和系统错误
        Dim strMsg As String
        ' This text is only shown in the box; the log row keeps just the time, strUserID and the
        ' exception message.
        strMsg = "数据库发生异常在模块" & errInfo.Source & "," & vbCrLf & _
                 "操作员:" & mUserID & vbCrLf & "错误内容:" & errInfo.Message & vbCrLf & _
                 "错误等级:" & vbCrLf

        '写入错误日志
        '需要写入消息记录
        Dim strrowtemp As DataRow
        Dim str_Set As DataSet
        ' From here any runtime error, such as a missing log file or table, skips to the next
        ' statement, so logging problems do not prevent the message box below.
        On Error Resume Next
        str_Set = New System.Data.DataSet
        str_Set.ReadXml(AppDomain.CurrentDomain.DynamicDirectory & "errlog.xml")

        ' Columns are filled by position (0 the time, 1 the user ID, 2 the message), so the errLog
        ' table must keep that column order.
        strrowtemp = str_Set.Tables("errLog").NewRow
        strrowtemp.Item(0) = Format(Now, "yyyy-MM-dd HH:mm:ss")
        strrowtemp.Item(1) = strUserID
        strrowtemp.Item(2) = errInfo.Message

        str_Set.Tables("errLog").Rows.Add(strrowtemp)

        ' The whole log is read into memory above and written back here, so each error rewrites
        ' the full file.
        str_Set.WriteXml(AppDomain.CurrentDomain.DynamicDirectory & "errlog.xml")

        ' showMsg defaults to True, and every caller in this class leaves it on, so each database
        ' error reaches the user.
        If showMsg Then
            MsgBox(strMsg, MsgBoxStyle.Critical, "数据警告")
        End If

    End Sub
    '打开数据库的方法
    Public Function OpenDB() As Boolean
        Try
            Dim strConnectionString As String
            strConnectionString = modcon.ConnectString
            ' An empty connection string skips Open but still returns True, so True does not prove
            ' the connection is open.
            If strConnectionString <> "" Then
                m_Connection.ConnectionString = strConnectionString
                m_Connection.Open()
            End If
        Catch err As System.Data.OleDb.OleDbException
            '错误处理
            ErrorMessage(err, "数据库", "DBA")
            OpenDB = False
            Exit Function
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same steps as OpenDB, using modcon.ConnectStringLocal on the same shared connection.
    ''' </summary>
    Public Function OpenDBLocal() As Boolean
        Try
            Dim strConnectionString As String
            strConnectionString = modcon.ConnectStringLocal
            If strConnectionString <> "" Then
                m_Connection.ConnectionString = strConnectionString
                m_Connection.Open()
            End If
        Catch err As System.Data.OleDb.OleDbException
            '错误处理
            ErrorMessage(err, "数据库", "DBA")
            OpenDBLocal = False
            Exit Function
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same steps as OpenDB, using modcon.ConnectStringSSL on the same shared connection.
    ''' </summary>
    Public Function OpenDBSSL() As Boolean
        Try
            Dim strConnectionString As String
            strConnectionString = modcon.ConnectStringSSL
            If strConnectionString <> "" Then
                m_Connection.ConnectionString = strConnectionString
                m_Connection.Open()
            End If
        Catch err As System.Data.OleDb.OleDbException
            '错误处理
            ErrorMessage(err, "数据库", "DBA")
            OpenDBSSL = False
            Exit Function
        End Try
        Return True
    End Function
    Public Function GetDataReader(ByVal sSqlQuery As String) As System.Data.OleDb.OleDbDataReader
        Dim mCommand As OleDb.OleDbCommand
        mCommand = New OleDb.OleDbCommand(sSqlQuery, m_Connection)
        Try
            ' Runs without a transaction and leaves the reader open on the shared connection; the
            ' caller must close it before other commands can run on that connection.
            GetDataReader = mCommand.ExecuteReader(CommandBehavior.Default)
        Catch err As OleDb.OleDbException
            '错误处理
            ErrorMessage(err, "数据库", "DBA")
            ' Nothing means the query failed and has already been reported.
            GetDataReader = Nothing
        End Try
    End Function

    ' 提供一个函数返回指定SQL的Data_Adapter对象
    Public Function GetDataAdapter(ByVal sSql As String) As OleDb.OleDbDataAdapter
        Dim aAdapter As New OleDb.OleDbDataAdapter
        ' Nothing runs yet; when Fill is called later, it opens and then closes the connection
        ' itself if the connection is closed.
        aAdapter.SelectCommand = New OleDb.OleDbCommand(sSql, m_Connection)
        GetDataAdapter = aAdapter
    End Function

    '执行所指定的数据库操作语句
    Public Function ExecuteCommand(ByVal sSqlCommand As String) As Boolean
        Dim mCommand As OleDb.OleDbCommand

        ' BeginTransaction needs an open connection, so one of the Open methods must have
        ' succeeded first.
        mCommand = New OleDb.OleDbCommand(sSqlCommand, m_Connection, m_Connection.BeginTransaction)
        Try
            mCommand.ExecuteNonQuery()
            mCommand.Transaction.Commit() '可能有所启示，只有在SQL语句执行完毕后，才需要提交事务，但在GUI程序上或许需要设置回滚点，已实现多操作回滚
            Return True
        Catch err As OleDb.OleDbException
            '错误处理
            ErrorMessage(err, "数据库", "DBA" + sSqlCommand, True)
            ' A transaction's Connection becomes Nothing once it is committed or rolled back, so
            ' this rolls back only a still-pending transaction, e.g. when ExecuteNonQuery failed
            ' before Commit.
            If mCommand.Transaction IsNot Nothing AndAlso mCommand.Transaction.Connection IsNot Nothing Then mCommand.Transaction.Rollback()
            ExecuteCommand = False
        End Try

    End Function

    '执行所指定的数据库操作语句
    Public Function ExecuteScalar(ByVal sSqlCommand As String) As String
        Dim mCommand As OleDb.OleDbCommand
        Dim Result As String

        mCommand = New OleDb.OleDbCommand(sSqlCommand, m_Connection, m_Connection.BeginTransaction)
        Try
            ' With no rows, ExecuteScalar gives Nothing, and Result is Nothing; a database null
            ' gives Nothing too.
            Dim Value As Object = mCommand.ExecuteScalar()
            ' A database null becomes Nothing; any other value is converted to String on
            ' assignment, e.g. a count of 5 becomes "5".
            Result = If(IsDBNull(Value), Nothing, Value)
            mCommand.Transaction.Commit()

            Return Result
        Catch err As OleDb.OleDbException
            '错误处理
            ErrorMessage(err, "数据库", "DBA" + sSqlCommand, True)
            If mCommand.Transaction IsNot Nothing AndAlso mCommand.Transaction.Connection IsNot Nothing Then mCommand.Transaction.Rollback()
            ExecuteScalar = False
        End Try

    End Function

    '得到指定查询SQL命令的Data_set
    Public Function GetDataSet(ByVal sSql As String, ByVal strDataSetName As String) As DataSet
        Dim mDataSet As New DataSet
        Dim mAdapter As OleDb.OleDbDataAdapter
        mAdapter = GetDataAdapter(sSql)
        ' Fill creates or fills a table named by strDataSetName, e.g. "Users", which callers then
        ' read as mDataSet.Tables("Users").
        mAdapter.Fill(mDataSet, strDataSetName)
        GetDataSet = mDataSet
    End Function

    '得到没有设定dataset的数据集
    Public Function GetDataSetNoName(ByVal sSql As String) As DataSet
        Dim mDataSet As New DataSet
        Dim mAdapter As OleDb.OleDbDataAdapter
        mAdapter = GetDataAdapter(sSql)
        ' With no table name given, Fill uses its default table name "Table".
        mAdapter.Fill(mDataSet)
        GetDataSetNoName = mDataSet
    End Function

    Public Function ExecuteCommandEx(ByVal sSql As String, ByVal ParamArray mPars() As OleDb.OleDbParameter) As Boolean
        Dim mCommand As OleDb.OleDbCommand
        Dim i As Integer
        mCommand = New OleDb.OleDbCommand(sSql, m_Connection, m_Connection.BeginTransaction)
        Try
            ' When no parameters are passed, mPars is empty and UBound gives -1, so the loop is
            ' skipped. OLE DB binds parameters by position, so their order must match the ?
            ' placeholders in sSql.
            For i = 0 To UBound(mPars)
                mCommand.Parameters.Add(mPars(i))
            Next
            mCommand.ExecuteNonQuery()
            mCommand.Transaction.Commit()
            Return True
        Catch err As OleDb.OleDbException
            '错误处理
            ErrorMessage(err, "数据库", "DBA")
            If mCommand.Transaction IsNot Nothing AndAlso mCommand.Transaction.Connection IsNot Nothing Then mCommand.Transaction.Rollback()
            ExecuteCommandEx = False
            Return False
        End Try
    End Function

    '关闭打开的数据库连接
    Public Sub CloseDB()
        ' Checking the state first means CloseDB can be called more than once.
        If m_Connection.State = ConnectionState.Open Then
            m_Connection.Close()
        End If
    End Sub

End Class
