' The start: does the host program's part and no more. It reads its settings, creates the PostgreSQL database with
' the schemas when it is missing, registers the data source with the active project, signs the user in, lets the
' plug-in manager load the plug-in assembly and create its plug-ins, shows BRSMain in a main window and offers the
' global search (menu "Suche"), and hands a deep link given on its command line to the session.
Imports System.Configuration
Imports System.IO
Imports Npgsql
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure

Namespace Start

    Public Module Program

        ''' <summary>The schema files, applied in this order to a new database.</summary>
        Public ReadOnly SchemaFiles As String() = {"schema.sql", "host.sql", "compat.sql"}

        <STAThread>
        Public Sub Main(args As String())
            Application.EnableVisualStyles()
            ' The host runs in its users' German locale (de-AT where the machine names none): the plug-in writes dates
            ' into its SQL in that culture and reads them back with styles 103/104 (FUebersichtBrandschutzEintraege).
            If Globalization.CultureInfo.CurrentCulture.Name = "" Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-AT")
            Dim settings = ConfigurationManager.AppSettings
            Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
            Dim connectionString As String = settings("Database")
            If EnsureDatabase(connectionString, Path.Combine(baseDir, "db")) Then
                RunScript(connectionString, Path.Combine(baseDir, "db", "seed.sql"))
            End If

            Connect(settings("DataSource"), connectionString, CInt(settings("UserId")))
            PlugInManager.ReportsPath = Path.Combine(baseDir, settings("ReportsPath"))
            PlugInManager.AppDataPath = Path.Combine(baseDir, settings("AppDataPath"))
            Directory.CreateDirectory(PlugInManager.AppDataPath)
            PlugInManager.ThemeReportFilesPath = Path.Combine(baseDir, settings("ThemeReportFiles"))
            Directory.CreateDirectory(PlugInManager.ThemeReportFilesPath)
            ' The host's settings (PropertyService): the keys that begin with "RKVView.".
            For Each key As String In settings.AllKeys.Where(Function(k) k.StartsWith("RKVView."))
                TORTERIO.PropertyService.Set(key, settings(key))
            Next

            Dim main As Form = OpenPlugIns(Path.Combine(baseDir, "Brandschutz.dll"))
            ' The host's own menu (the plug-in may hide the menu it is given) with the global search over the search
            ' providers the plug-ins registered.
            Dim hostMenu As New MenuStrip
            Dim search As New ToolStripMenuItem("Suche")
            AddHandler search.Click, Sub() Call New SearchWindow().Show(main)
            hostMenu.Items.Add(search)
            main.Controls.Add(hostMenu)
            main.MainMenuStrip = hostMenu
            ' A deep link on the command line (key=value, e.g. Brand_ShowEigenkontrolle=100001-000;5;2026) becomes a
            ' session value once the window is shown, as when the host follows a link into a plug-in.
            AddHandler main.Shown, Sub()
                                       For Each arg As String In args.Where(Function(a) a.Contains("="))
                                           TORTERIO.SessionService.Set("Start", arg.Substring(0, arg.IndexOf("="c)), arg.Substring(arg.IndexOf("="c) + 1))
                                       Next
                                   End Sub
            Application.Run(main)
        End Sub

        ''' <summary>
        ''' A main window with a menu, and the plug-ins of the assembly created by the plug-in manager in it: each gets
        ''' the window and its menu, a plug-in with a user interface fills the window.
        ''' </summary>
        Public Function OpenPlugIns(assemblyFile As String) As Form
            Dim main As New Form With {.Text = "Brandschutz", .Size = New Size(1400, 900), .StartPosition = FormStartPosition.CenterScreen}
            Dim menu As New MenuStrip
            main.Controls.Add(menu)
            main.MainMenuStrip = menu
            Dim manager As New PlugInManager With {.SecurityProvider = DRARALIOSecurity.DRARALIOSecurityProvider.Instance}
            For Each plugIn As IPlugIn In manager.LoadPlugIns(assemblyFile)
                plugIn.ContainerForm = main
                plugIn.ContainerFormMenu = menu
                If TypeOf plugIn Is Control Then
                    Dim view As Control = CType(plugIn, Control)
                    view.Dock = DockStyle.Fill
                    main.Controls.Add(view)
                    view.BringToFront()
                End If
            Next
            Return main
        End Function

        ''' <summary>
        ''' Registers the data source under its name with a new active project and signs the user in. Its connections carry
        ''' the user's id (setting fm.userid), by which the database's change tracking names the user.
        ''' </summary>
        Public Function Connect(dataSourceName As String, connectionString As String, userId As Integer) As TORTERIODataSource
            Dim ds As New TORTERIODataSource(dataSourceName, New NpgsqlConnectionStringBuilder(connectionString) With {.Options = "-c fm.userid=" & userId}.ConnectionString)
            XMLProject.ActiveProject = New XMLProject()
            XMLProject.ActiveProject.AddDataSource(ds)
            Dim signIn As New DRARALIOSecurity.DRARALIOSecurityProvider(ds, userId) ' sets Instance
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
