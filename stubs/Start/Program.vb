' The start: does the host program's part and no more. It reads its settings, creates the PostgreSQL database with
' the schemas when it is missing, registers the data source with the active project, signs the user in, lets the
' plug-in manager load the plug-in assembly and create its plug-ins, and shows BRSMain in a main window.
Imports System.Configuration
Imports System.IO
Imports Npgsql
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure

Namespace Start

    Public Module Program

        ''' <summary>The schema files, applied in this order to a new database.</summary>
        Public ReadOnly SchemaFiles As String() = {"host.sql", "schema.sql", "compat.sql"}

        <STAThread>
        Public Sub Main()
            Application.EnableVisualStyles()
            Dim settings = ConfigurationManager.AppSettings
            Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
            Dim connectionString As String = settings("Database")
            If EnsureDatabase(connectionString, Path.Combine(baseDir, "db")) Then
                RunScript(connectionString, Path.Combine(baseDir, "db", "seed.sql"))
            End If

            Dim ds As TORTERIODataSource = Connect(settings("DataSource"), connectionString, CInt(settings("UserId")))
            PlugInManager.ReportsPath = Path.Combine(baseDir, settings("ReportsPath"))
            PlugInManager.AppDataPath = Path.Combine(baseDir, settings("AppDataPath"))
            Directory.CreateDirectory(PlugInManager.AppDataPath)

            Dim main As New Form With {.Text = "Brandschutz", .Size = New Size(1400, 900), .StartPosition = FormStartPosition.CenterScreen}
            Dim menu As New MenuStrip
            main.Controls.Add(menu)
            main.MainMenuStrip = menu

            Dim manager As New PlugInManager With {.SecurityProvider = DRARALIOSecurity.DRARALIOSecurityProvider.Instance}
            For Each plugIn As IPlugIn In manager.LoadPlugIns(Path.Combine(baseDir, "Brandschutz.dll"))
                plugIn.ContainerForm = main
                plugIn.ContainerFormMenu = menu
                If TypeOf plugIn Is Control Then
                    Dim view As Control = CType(plugIn, Control)
                    view.Dock = DockStyle.Fill
                    main.Controls.Add(view)
                    view.BringToFront()
                End If
            Next
            Application.Run(main)
        End Sub

        ''' <summary>Registers the data source under its name with a new active project and signs the user in.</summary>
        Public Function Connect(dataSourceName As String, connectionString As String, userId As Integer) As TORTERIODataSource
            Dim ds As New TORTERIODataSource(dataSourceName, connectionString)
            XMLProject.ActiveProject = New XMLProject()
            XMLProject.ActiveProject.AddDataSource(ds)
            Dim provider As New DRARALIOSecurity.DRARALIOSecurityProvider(ds, userId)
            Return ds
        End Function

        ''' <summary>Creates the database and applies the schema files when it does not exist; True when it was created.</summary>
        Public Function EnsureDatabase(connectionString As String, scriptFolder As String) As Boolean
            Dim builder As New NpgsqlConnectionStringBuilder(connectionString)
            Dim database As String = builder.Database
            builder.Database = "postgres"
            Using admin As New NpgsqlConnection(builder.ConnectionString)
                admin.Open()
                Using check As New NpgsqlCommand("select 1 from pg_database where datname = @name", admin)
                    check.Parameters.AddWithValue("name", database)
                    If check.ExecuteScalar() IsNot Nothing Then Return False
                End Using
                Using create As New NpgsqlCommand("create database """ & database.Replace("""", """""") & """", admin)
                    create.ExecuteNonQuery()
                End Using
            End Using
            For Each file As String In SchemaFiles
                RunScript(connectionString, Path.Combine(scriptFolder, file))
            Next
            Return True
        End Function

        Public Sub RunScript(connectionString As String, scriptFile As String)
            Using conn As New NpgsqlConnection(connectionString)
                conn.Open()
                Using cmd As New NpgsqlCommand(File.ReadAllText(scriptFile), conn)
                    cmd.ExecuteNonQuery()
                End Using
                conn.ReloadTypes()
            End Using
        End Sub

    End Module

End Namespace
