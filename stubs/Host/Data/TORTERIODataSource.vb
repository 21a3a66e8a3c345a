' Stand-in for the host's data source (TORTERIO.XMLStructure.TORTERIODataSource): SQL Server is replaced by
' PostgreSQL through Npgsql; every statement runs through TSqlRewrite first.
'
' How it behaves like the host's SQL Server data source:
' - One connection per data source, opened when first needed (OpenConnection opens it; a command made by
'   Connection.CreateCommand opens it lazily). CloseConnection closes it unless a transaction is open.
' - Parameters: "@name" and "name" both bind to @name in the SQL (names compare case-insensitively); enums
'   go as int; Nothing goes as NULL; strings go untyped so that PostgreSQL reads them as the column's type,
'   as SQL Server converts nvarchar parameters to int columns.
' - Transactions: the data-source transaction (BeginTransaction) and one begun on Connection are the
'   connection's transaction, and every command joins it: RunQuery, ExcecuteNonQuery, commands of
'   Connection.CreateCommand, InsertUpateManager. A transaction begun while one is open is a savepoint.
'   Inside a transaction each statement runs under a savepoint, so that a failing statement is undone on
'   its own and the transaction goes on, as in SQL Server (PostgreSQL would otherwise abort the whole
'   transaction).
Imports System.Data.Common
Imports Npgsql
Imports NpgsqlTypes

Namespace TORTERIO.XMLStructure

    Public Class TORTERIODataSource

        Private m_Conn As NpgsqlConnection
        Private m_Root As NpgsqlTransaction
        Private m_DsTransaction As TSqlTransaction
        Private m_SavepointCounter As Integer
        Private ReadOnly m_Wrapper As TSqlConnection

        Public Sub New(name As String, connectionString As String)
            Me.Name = name
            Me.ConnectionString = connectionString
            m_Wrapper = New TSqlConnection(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property ConnectionString As String

        ''' <summary>
        ''' The connection as the plug-in uses it: CreateCommand gives commands that take T-SQL (rewritten when
        ''' they run) and bind parameters like GetNewParameter; BeginTransaction begins the connection's
        ''' transaction, which every command of this data source joins.
        ''' </summary>
        Public ReadOnly Property Connection As DbConnection
            Get
                Return m_Wrapper
            End Get
        End Property

        ''' <summary>The PostgreSQL connection underneath (opened if needed).</summary>
        Friend Function GetNpgsqlConnection() As NpgsqlConnection
            EnsureOpen()
            Return m_Conn
        End Function

        Public Function OpenConnection() As Boolean
            Try
                EnsureOpen()
                Return True
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine("TORTERIODataSource.OpenConnection: " & ex.Message)
                Return False
            End Try
        End Function

        Public Sub CloseConnection()
            If m_Root IsNot Nothing Then Return
            If m_Conn IsNot Nothing AndAlso m_Conn.State <> ConnectionState.Closed Then m_Conn.Close()
        End Sub

        Friend ReadOnly Property State As ConnectionState
            Get
                If m_Conn Is Nothing Then Return ConnectionState.Closed
                Return m_Conn.State
            End Get
        End Property

        Friend ReadOnly Property InTransaction As Boolean
            Get
                Return m_Root IsNot Nothing
            End Get
        End Property

        Friend Sub EnsureOpen()
            If m_Conn Is Nothing Then m_Conn = New NpgsqlConnection(ConnectionString)
            If m_Conn.State = ConnectionState.Broken Then m_Conn.Close()
            If m_Conn.State = ConnectionState.Closed Then m_Conn.Open()
        End Sub

#Region "Transactions"

        Public Sub BeginTransaction()
            m_DsTransaction = BeginTx()
        End Sub

        Public Sub CommitTransaction()
            Dim tx = m_DsTransaction
            m_DsTransaction = Nothing
            If tx IsNot Nothing Then tx.Commit()
        End Sub

        Public Sub RollbackTransaction()
            Dim tx = m_DsTransaction
            m_DsTransaction = Nothing
            If tx IsNot Nothing Then tx.Rollback()
        End Sub

        ''' <summary>Begins the connection's transaction, or a savepoint in it when one is already open.</summary>
        Friend Function BeginTx() As TSqlTransaction
            EnsureOpen()
            If m_Root Is Nothing Then
                m_Root = m_Conn.BeginTransaction()
                Return New TSqlTransaction(Me, m_Root, Nothing)
            End If
            m_SavepointCounter += 1
            Dim name = "tsql_tx" & m_SavepointCounter
            m_Root.Save(name)
            Return New TSqlTransaction(Me, m_Root, name)
        End Function

        Friend Sub EndTx(tx As TSqlTransaction, commit As Boolean)
            ' A transaction that has already ended with its connection's transaction has nothing left to do.
            If tx.Root IsNot m_Root OrElse m_Root Is Nothing Then Return
            If tx.SavepointName Is Nothing Then
                Try
                    If commit Then m_Root.Commit() Else m_Root.Rollback()
                Finally
                    m_Root.Dispose()
                    m_Root = Nothing
                    If m_DsTransaction IsNot Nothing AndAlso m_DsTransaction.Root Is tx.Root Then m_DsTransaction = Nothing
                End Try
            ElseIf commit Then
                m_Root.Release(tx.SavepointName)
            Else
                m_Root.Rollback(tx.SavepointName)
            End If
        End Sub

        ''' <summary>
        ''' Runs one statement. Inside a transaction it runs under a savepoint: a failing statement is undone
        ''' and the transaction stays usable, as in SQL Server.
        ''' </summary>
        Friend Function RunStatement(Of T)(action As Func(Of T), Optional keepSavepoint As Boolean = False) As T
            If m_Root Is Nothing Then Return action()
            Dim root = m_Root
            root.Save("tsql_stmt")
            Dim result As T
            Try
                result = action()
            Catch
                If root Is m_Root AndAlso root.Connection IsNot Nothing Then root.Rollback("tsql_stmt")
                Throw
            End Try
            If Not keepSavepoint AndAlso root Is m_Root AndAlso root.Connection IsNot Nothing Then root.Release("tsql_stmt")
            Return result
        End Function

#End Region

#Region "Commands and parameters"

        ''' <summary>
        ''' A PostgreSQL command for a T-SQL text: rewritten, with the parameters bound as GetNewParameter binds
        ''' them, in the open transaction, on the (opened) connection.
        ''' </summary>
        Friend Function PrepareCommand(sql As String, parameters As IEnumerable, Optional rewrite As Boolean = True) As NpgsqlCommand
            EnsureOpen()
            Dim cmd As New NpgsqlCommand(If(rewrite, TSqlRewrite.Rewrite(sql), sql), m_Conn)
            If m_Root IsNot Nothing Then cmd.Transaction = m_Root
            If parameters IsNot Nothing Then
                For Each p In parameters
                    If p Is Nothing Then Continue For
                    Dim np = BindParameter(p)
                    If Not cmd.Parameters.Contains(np.ParameterName) Then cmd.Parameters.Add(np)
                Next
            End If
            Return cmd
        End Function

        ''' <summary>A fresh Npgsql parameter for any parameter object the plug-in hands over.</summary>
        Private Function BindParameter(p As Object) As NpgsqlParameter
            If TypeOf p Is IDataParameter Then
                Dim dp = DirectCast(p, IDataParameter)
                Return MakeParameter(dp.ParameterName, dp.Value)
            End If
            Throw New ArgumentException("Not a parameter: " & p.GetType().FullName)
        End Function

        Private Shared Function MakeParameter(name As String, value As Object) As NpgsqlParameter
            Dim v = BindValue(value)
            Dim np As New NpgsqlParameter(NormalizeName(name), v)
            If TypeOf v Is String Then np.NpgsqlDbType = NpgsqlDbType.Unknown
            Return np
        End Function

        ''' <summary>"@Name", ":Name" and "Name" all become "name": the SQL's @name binds case-insensitively.</summary>
        Friend Shared Function NormalizeName(name As String) As String
            If name Is Nothing Then Return ""
            Return name.Trim().TrimStart("@"c, ":"c).ToLowerInvariant()
        End Function

        Private Shared Function BindValue(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            If TypeOf value Is [Enum] Then
                Dim underlying = [Enum].GetUnderlyingType(value.GetType())
                If underlying Is GetType(Long) OrElse underlying Is GetType(ULong) OrElse underlying Is GetType(UInteger) Then Return Convert.ToInt64(value)
                Return Convert.ToInt32(value)
            End If
            ' SQL Server datetime has no time zone: the wall-clock time goes as it is, whatever the Kind.
            If TypeOf value Is DateTime Then Return DateTime.SpecifyKind(DirectCast(value, DateTime), DateTimeKind.Unspecified)
            If TypeOf value Is Char Then Return value.ToString()
            If TypeOf value Is SByte OrElse TypeOf value Is Byte OrElse TypeOf value Is UShort Then Return Convert.ToInt16(value)
            If TypeOf value Is UInteger Then Return Convert.ToInt64(value)
            If TypeOf value Is ULong Then Return Convert.ToDecimal(value)
            Return value
        End Function

        Public Function GetNewParameter(name As String, value As Object) As DbParameter
            Return MakeParameter(name, value)
        End Function

        Public Function RunQuery(sql As String, ParamArray parameters() As DbParameter) As DataTable
            Using cmd = PrepareCommand(sql, parameters)
                Return FillTable(cmd)
            End Using
        End Function

        Friend Function FillTable(cmd As NpgsqlCommand) As DataTable
            Dim dt As New DataTable()
            Using da As New NpgsqlDataAdapter(cmd)
                RunStatement(Function() da.Fill(dt))
            End Using
            Return dt
        End Function

        Public Function ExcecuteNonQuery(sql As String, ParamArray parameters() As DbParameter) As Integer
            Using cmd = PrepareCommand(sql, parameters)
                Return RunStatement(Function() cmd.ExecuteNonQuery())
            End Using
        End Function

        Public Function GetFirstRow(sql As String, ParamArray parameters() As DbParameter) As DataRow
            Dim dt = RunQuery(sql, parameters)
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Function

        ''' <summary>The first column of the first row; Nothing when there is no row or the value is NULL.</summary>
        Public Function GetValue(sql As String, ParamArray parameters() As DbParameter) As Object
            Using cmd = PrepareCommand(sql, parameters)
                Dim v = RunStatement(Function() cmd.ExecuteScalar())
                If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
                Return v
            End Using
        End Function

        ''' <summary>An adapter whose Fill runs the command (T-SQL, rewritten when it runs).</summary>
        Public Function GetDataAdapter(command As IDbCommand) As DbDataAdapter
            Return New TSqlDataAdapter(DirectCast(command, TSqlCommand))
        End Function

        ''' <summary>Calls a procedure of the compatibility layer, the parameters going by name.</summary>
        Public Sub ExcecuteProcedure(name As String, parameters() As DbParameter)
            Dim args = parameters.Select(Function(p) NormalizeName(p.ParameterName) & " => @" & NormalizeName(p.ParameterName))
            Using cmd = PrepareCommand("call " & name & "(" & String.Join(", ", args) & ")", parameters, rewrite:=False)
                RunStatement(Function() cmd.ExecuteNonQuery())
            End Using
        End Sub

#End Region

    End Class

    ''' <summary>The data source's connection as the plug-in sees it (ds.Connection).</summary>
    Public Class TSqlConnection
        Inherits DbConnection

        Private ReadOnly m_ds As TORTERIODataSource

        Friend Sub New(ds As TORTERIODataSource)
            m_ds = ds
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return m_ds.ConnectionString
            End Get
            Set(value As String)
                Throw New NotSupportedException("The data source's connection string is fixed.")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return New NpgsqlConnectionStringBuilder(m_ds.ConnectionString).Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return New NpgsqlConnectionStringBuilder(m_ds.ConnectionString).Host
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return m_ds.GetNpgsqlConnection().ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return m_ds.State
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub Close()
            m_ds.CloseConnection()
        End Sub

        Public Overrides Sub Open()
            m_ds.EnsureOpen()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return m_ds.BeginTx()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New TSqlCommand(m_ds, Me)
        End Function
    End Class

    ''' <summary>A command of ds.Connection: holds T-SQL, rewrites and binds it when it runs.</summary>
    Public Class TSqlCommand
        Inherits DbCommand

        Private ReadOnly m_ds As TORTERIODataSource
        Private m_Connection As DbConnection
        Private m_Transaction As DbTransaction
        ' Holds the parameters the caller adds; each run binds fresh copies.
        Private ReadOnly m_Store As New NpgsqlCommand()

        Friend Sub New(ds As TORTERIODataSource, connection As DbConnection)
            m_ds = ds
            m_Connection = connection
            CommandType = CommandType.Text
            CommandTimeout = 30
            UpdatedRowSource = UpdateRowSource.None
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return m_Connection
            End Get
            Set(value As DbConnection)
                m_Connection = value
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return m_Store.Parameters
            End Get
        End Property

        ''' <summary>Kept for the caller; the command always runs in the data source's open transaction.</summary>
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return m_Transaction
            End Get
            Set(value As DbTransaction)
                m_Transaction = value
            End Set
        End Property

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New NpgsqlParameter()
        End Function

        Private Function Build() As NpgsqlCommand
            Dim text = CommandText
            If CommandType = CommandType.StoredProcedure Then
                Throw New NotSupportedException("Use TORTERIODataSource.ExcecuteProcedure for stored procedures.")
            End If
            Dim cmd = m_ds.PrepareCommand(text, m_Store.Parameters)
            cmd.CommandTimeout = CommandTimeout
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd = Build()
                Return m_ds.RunStatement(Function() cmd.ExecuteNonQuery())
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using cmd = Build()
                Return m_ds.RunStatement(Function() cmd.ExecuteScalar())
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Dim cmd = Build()
            ' Closing the reader must not close the connection while a transaction is open.
            If m_ds.InTransaction Then behavior = behavior And Not CommandBehavior.CloseConnection
            Return m_ds.RunStatement(Function() DirectCast(cmd.ExecuteReader(behavior), DbDataReader), keepSavepoint:=True)
        End Function
    End Class

    ''' <summary>A transaction of the data source's connection (or a savepoint in it).</summary>
    Public Class TSqlTransaction
        Inherits DbTransaction

        Private ReadOnly m_ds As TORTERIODataSource
        Private m_Done As Boolean

        Friend Sub New(ds As TORTERIODataSource, root As NpgsqlTransaction, savepointName As String)
            m_ds = ds
            Me.Root = root
            Me.SavepointName = savepointName
        End Sub

        Friend ReadOnly Property Root As NpgsqlTransaction
        Friend ReadOnly Property SavepointName As String

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return m_ds.Connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return IsolationLevel.ReadCommitted
            End Get
        End Property

        Public Overrides Sub Commit()
            If m_Done Then Return
            m_Done = True
            m_ds.EndTx(Me, True)
        End Sub

        ''' <summary>Rolls back; after a commit or a rollback it does nothing.</summary>
        Public Overrides Sub Rollback()
            If m_Done Then Return
            m_Done = True
            m_ds.EndTx(Me, False)
        End Sub

        ''' <summary>Disposing a transaction that was neither committed nor rolled back rolls it back.</summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Not m_Done Then
                Try
                    Rollback()
                Catch
                End Try
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The adapter GetDataAdapter gives: fills through a command of ds.Connection.</summary>
    Friend Class TSqlDataAdapter
        Inherits DbDataAdapter

        Friend Sub New(command As TSqlCommand)
            SelectCommand = command
        End Sub
    End Class

    ''' <summary>The host's open project: holds the registered data sources by name.</summary>
    Public Class XMLProject
        Public Shared Property ActiveProject As XMLProject
        Private ReadOnly m_DataSources As New Dictionary(Of String, TORTERIODataSource)(StringComparer.OrdinalIgnoreCase)

        Public Property DefaultDataSource As TORTERIODataSource

        Public Sub AddDataSource(ds As TORTERIODataSource)
            m_DataSources(ds.Name) = ds
            If DefaultDataSource Is Nothing Then DefaultDataSource = ds
        End Sub

        Public Function GetDataSource(name As String) As TORTERIODataSource
            Dim ds As TORTERIODataSource = Nothing
            m_DataSources.TryGetValue(name, ds)
            Return ds
        End Function
    End Class

End Namespace
