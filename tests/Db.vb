' The test database: a fresh PostgreSQL database "brandschutz_test" with the host's and the plug-in's schemas, made
' once per run the way the start makes its database, and emptied before each test. The start's seed user (id 1,
' full rights) is signed in; tests add their own rows.
Imports System.IO
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public NotInheritable Class Db
    Public Shared ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("BRANDSCHUTZ_TEST_DB"), "Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres;Database=brandschutz_test")
    Private Shared m_ds As TORTERIODataSource
    Private Shared ReadOnly Scripts As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db")

    ''' <summary>The registered data source, on an emptied database with the seed user signed in.</summary>
    Public Shared Function Fresh() As TORTERIODataSource
        If m_ds Is Nothing Then
            Dim builder As New NpgsqlConnectionStringBuilder(ConnectionString)
            Dim name As String = builder.Database
            builder.Database = "postgres"
            Using admin As New NpgsqlConnection(builder.ConnectionString)
                admin.Open()
                Using drop As New NpgsqlCommand("drop database if exists """ & name & """ with (force)", admin)
                    drop.ExecuteNonQuery()
                End Using
            End Using
            Start.Program.EnsureDatabase(ConnectionString, Scripts)
        End If
        Using conn As New NpgsqlConnection(ConnectionString)
            conn.Open()
            Using cmd As New NpgsqlCommand("do $$ declare t text; begin for t in select tablename from pg_tables where schemaname = 'public' loop execute 'truncate table ' || quote_ident(t) || ' restart identity cascade'; end loop; end $$", conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Start.Program.RunScript(ConnectionString, Path.Combine(Scripts, "seed.sql"))
        If m_ds IsNot Nothing Then m_ds.CloseConnection() ' the last test's connection goes back to the pool (the server allows only so many)
        m_ds = Start.Program.Connect("Brandschutz", ConnectionString, 1)
        Return m_ds
    End Function

    ''' <summary>A command on a new open connection, with @p0, @p1, … bound to the values.</summary>
    Private Shared Function Command(sql As String, values() As Object) As NpgsqlCommand
        Dim conn As New NpgsqlConnection(ConnectionString)
        conn.Open()
        Dim cmd As New NpgsqlCommand(sql, conn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
        Next
        Return cmd
    End Function

    ''' <summary>Runs SQL with @p0, @p1, … bound to the values.</summary>
    Public Shared Sub Exec(sql As String, ParamArray values() As Object)
        Using cmd = Command(sql, values), conn = cmd.Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The first column of the first row (Nothing when there is none).</summary>
    Public Shared Function Value(sql As String, ParamArray values() As Object) As Object
        Using cmd = Command(sql, values), conn = cmd.Connection
            Dim v As Object = cmd.ExecuteScalar()
            Return If(v Is DBNull.Value, Nothing, v)
        End Using
    End Function

    ''' <summary>The rows, each as its values joined by "|" (null as "").</summary>
    Public Shared Function Rows(sql As String, ParamArray values() As Object) As List(Of String)
        Dim result As New List(Of String)
        Using cmd = Command(sql, values), conn = cmd.Connection, r = cmd.ExecuteReader()
            While r.Read()
                result.Add(String.Join("|", Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetValue(i).ToString())))
            End While
        End Using
        Return result
    End Function

    ''' <summary>A property with one object ("001", "Gebäude A"); its fire-safety entries are not made here.</summary>
    Public Shared Sub AddProperty(liegId As String, Optional name As String = "Hauptwerk", Optional objektTyp As String = "Büro")
        Exec("insert into t_liegenschaft (liegid, wirtschaftskoerper, objekttyp, strasse, hausnr, plz, ort, eigentuemer) values (@p0, @p1, @p2, 'Ringstraße', '1', '1010', 'Wien', 'Bund')", liegId, name, objektTyp)
        Exec("insert into t_objekt (liegid, objid, bez) values (@p0, '001', 'Gebäude A')", liegId)
    End Sub
End Class
