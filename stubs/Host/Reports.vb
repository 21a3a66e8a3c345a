' Stand-in for the host's report window (TORTERIO.BLL.DRARALIO.FReports) and Microsoft's ReportParameter. The report
' renderer is not rebuilt: the window shows the chosen group and report, its SQL and report parameters, and a grid per
' dataset of the report's definition file (stubs/reports), after the plug-in's UpdateReportDataSet hooks have run.
Imports System.Text.RegularExpressions

Namespace Microsoft.Reporting.WinForms

    Public Class ReportParameter
        Public Sub New(name As String, value As String)
            Me.Name = name
            Values.Add(value)
        End Sub
        Public Property Name As String
        Public ReadOnly Property Values As New List(Of String)
    End Class

End Namespace

Namespace TORTERIO.BLL.DRARALIO

    Public Enum ReportWindowStyle
        Normal
        Window
        Modal
        maximized
        MDIChild
        FormReplaceControls
        ReportOnlyNoWhere
        UsercontrolInOwnWindow
        not_dockable_Parent_Center_Rekursiv
    End Enum

    Public Enum EnumReportAusgabe
        Anzeige
        Bildschirm
        Maske
        Vorschau
        Preview
        DO_PREVIEW
        Email
        NoSelection
    End Enum

    Public Class UpdateReportDataSetEventArgs
        Inherits EventArgs
        Public Sub New(reportName As String, dataSetName As String, data As DataTable)
            Me.ReportName = reportName
            Me.DataSetName = dataSetName
            Me.Data = data
        End Sub
        Public ReadOnly Property ReportName As String
        Public ReadOnly Property DataSetName As String
        Public ReadOnly Property Data As DataTable
        ''' <summary>What the hook hands back; Nothing keeps Data.</summary>
        Public Property UpdatedData As DataTable
    End Class

    Public Delegate Sub UpdateReportDataSetHandler(sender As Object, e As UpdateReportDataSetEventArgs)

    ''' <summary>The SQL parameters of a report (name → value), in the order given.</summary>
    Public Class SQLParameterList
        Inherits List(Of KeyValuePair(Of String, Object))
        Public Overloads Sub Add(name As String, value As Object)
            MyBase.Add(New KeyValuePair(Of String, Object)(name, value))
        End Sub
    End Class

    ''' <summary>
    ''' The report window. The renderer is not rebuilt: the window shows the group, the chosen report, its SQL and report
    ''' parameters and one grid per dataset. A report is a definition file ReportsPath\Group\Name.sql holding one SELECT
    ''' per dataset, each after a line "-- dataset: Name"; its @ parameters come from SQLParameters (@ids: the ids joined
    ''' by ","). Each dataset is handed to UpdateReportDataSetEvent, and what a handler sets as UpdatedData is shown.
    ''' The callers hand a parameter over in one of three forms: a value (@jahr = 2024), a list written as SQL writes it
    ''' ('5','9': the ticked ids) or a condition (@filter = "jan=1 or feb=1"). In a definition "in (@p)" takes the
    ''' entries of the list, one bound value each; "{@p}" takes the caller's condition as SQL text; any other @p binds
    ''' the value (a single quoted entry without its quotes).
    ''' </summary>
    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            NoFilter
            ohne_Filter
            Selected
            ZVAB
            RKVID
            ObjektID
            Report
            Equipment
            ohneObjektFilter
            TrotzdemFilteranwenden
            AllgemeineSuche
            BRANDRUNDGANG
        End Enum

        Public Event UpdateReportDataSetEvent As UpdateReportDataSetHandler
        Public Event ArrangeReportWindows As EventHandler
        Public Event MinimizeReportWindows As EventHandler
        Public Event RestoreReportWindows As EventHandler

        Private ReadOnly m_Reports As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 400}
        Private ReadOnly m_Info As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Top, .Height = 120}
        Private ReadOnly m_Tabs As New TabControl With {.Dock = DockStyle.Fill}

        Public Sub New(reportsPath As String, group As String, ids As Object, connection As System.Data.Common.DbConnection, securityText As String, userName As String,
                       Optional style As ReportWindowStyle = ReportWindowStyle.Normal, Optional ausgabe As EnumReportAusgabe = EnumReportAusgabe.Anzeige)
            Me.ReportsPath = reportsPath
            Me.Group = group
            Me.Ids = ids
            Me.Connection = connection
            Text = "Berichte - " & group
            Size = New Size(900, 600)
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            Dim run As New Button With {.Text = "Ausführen", .AutoSize = True}
            AddHandler run.Click, Sub() RunReport()
            bar.Controls.Add(m_Reports)
            bar.Controls.Add(run)
            Dim arrange As New Button With {.Text = "Anordnen", .AutoSize = True}
            Dim minimize As New Button With {.Text = "Minimieren", .AutoSize = True}
            Dim restore As New Button With {.Text = "Wiederherstellen", .AutoSize = True}
            AddHandler arrange.Click, Sub() RaiseEvent ArrangeReportWindows(Me, EventArgs.Empty)
            AddHandler minimize.Click, Sub() RaiseEvent MinimizeReportWindows(Me, EventArgs.Empty)
            AddHandler restore.Click, Sub() RaiseEvent RestoreReportWindows(Me, EventArgs.Empty)
            bar.Controls.AddRange({arrange, minimize, restore})
            Controls.Add(m_Tabs)
            Controls.Add(m_Info)
            Controls.Add(bar)
            Dim folder As String = IO.Path.Combine(If(reportsPath, ""), group)
            If IO.Directory.Exists(folder) Then
                m_Reports.Items.AddRange(IO.Directory.GetFiles(folder, "*.sql").Select(Function(f) IO.Path.GetFileNameWithoutExtension(f)).OrderBy(Function(n) n).ToArray())
            End If
        End Sub

        Public ReadOnly Property ID As Guid = Guid.NewGuid()
        Public ReadOnly Property ReportsPath As String
        Public ReadOnly Property Group As String
        Public ReadOnly Property Ids As Object
        Public ReadOnly Property Connection As System.Data.Common.DbConnection
        Public Property Filter As FilterScope
        Public ReadOnly Property SQLParameters As New SQLParameterList
        Public ReadOnly Property ReportParameters As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Public Property SelectReportEnabled As Boolean = True
        Public Property ZusatzinfoForEmail As String
        ''' <summary>The datasets of the last run, after the hooks.</summary>
        Public ReadOnly Property Results As New Dictionary(Of String, DataTable)

        Public Property SelectedReport As String
            Get
                Return m_Reports.Text
            End Get
            Set(value As String)
                If Not m_Reports.Items.Contains(value) Then m_Reports.Items.Add(value)
                m_Reports.SelectedItem = value
            End Set
        End Property

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            m_Reports.Enabled = SelectReportEnabled
            If m_Tabs.TabPages.Count = 0 Then m_Info.Text = Info().ToString()
        End Sub

        ''' <summary>Group, report, filter and the parameters handed over.</summary>
        Private Function Info() As Text.StringBuilder
            Dim text As New Text.StringBuilder
            text.AppendLine("Gruppe: " & Group & "   Bericht: " & SelectedReport & "   Filter: " & Filter.ToString())
            text.AppendLine("SQL-Parameter: " & String.Join(", ", SQLParameters.Select(Function(p) p.Key & "=" & Convert.ToString(p.Value))))
            text.AppendLine("Berichtsparameter: " & String.Join(", ", ReportParameters.Select(Function(p) p.Name & "=" & String.Join("|", p.Values))))
            If Not String.IsNullOrEmpty(ZusatzinfoForEmail) Then text.AppendLine("Zusatzinfo für E-Mail: " & ZusatzinfoForEmail)
            Return text
        End Function

        ''' <summary>
        ''' Runs the chosen report: each dataset's SELECT, then the hooks, then the grids. The hooks get the report's own
        ''' name, which a line "-- report: Name" before the datasets gives when it differs from the file's (the name the
        ''' callers choose it by).
        ''' </summary>
        Public Sub RunReport()
            Results.Clear()
            m_Tabs.TabPages.Clear()
            Dim file As String = IO.Path.Combine(If(ReportsPath, ""), Group, SelectedReport & ".sql")
            Dim info As Text.StringBuilder = Me.Info()
            If IO.File.Exists(file) Then
                Dim parts As String() = IO.File.ReadAllText(file).Split(New String() {"-- dataset:"}, StringSplitOptions.None)
                Dim own As Match = Regex.Match(parts(0), "^--\s*report:\s*(.+?)\s*$", RegexOptions.Multiline)
                Dim reportName As String = If(own.Success, own.Groups(1).Value, SelectedReport)
                For Each part As String In parts.Skip(1)
                    Dim nl As Integer = part.IndexOf(ControlChars.Lf)
                    Dim name As String = part.Substring(0, nl).Trim()
                    Dim data As DataTable = Query(part.Substring(nl + 1))
                    Dim args As New UpdateReportDataSetEventArgs(reportName, name, data)
                    RaiseEvent UpdateReportDataSetEvent(Me, args)
                    Results(name) = If(args.UpdatedData, data)
                    Dim page As New TabPage(name)
                    Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
                    ' Pictures (a QR code, a signature) show as images; Mono's grid leaves byte columns out.
                    For Each c As DataColumn In Results(name).Columns
                        If c.DataType Is GetType(Byte()) Then
                            grid.Columns.Add(New DataGridViewImageColumn With {.Name = c.ColumnName, .DataPropertyName = c.ColumnName, .HeaderText = c.ColumnName, .ImageLayout = DataGridViewImageCellLayout.Zoom})
                            grid.RowTemplate.Height = 120
                        End If
                    Next
                    grid.DataSource = Results(name)
                    page.Controls.Add(grid)
                    m_Tabs.TabPages.Add(page)
                Next
            Else
                info.AppendLine("Keine Berichtsdefinition: " & file)
            End If
            m_Info.Text = info.ToString()
        End Sub

        Private Function Query(sql As String) As DataTable
            Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            values("@ids") = If(TypeOf Ids Is IEnumerable AndAlso Not TypeOf Ids Is String, String.Join(",", CType(Ids, IEnumerable).Cast(Of Object)), Convert.ToString(Ids))
            For Each p In SQLParameters
                values(If(p.Key.StartsWith("@"), p.Key, "@" & p.Key)) = p.Value
            Next
            Dim bound As New List(Of KeyValuePair(Of String, Object))
            sql = Regex.Replace(sql, "\{(@\w+)\}", Function(m) If(values.ContainsKey(m.Groups(1).Value), Convert.ToString(values(m.Groups(1).Value)), m.Value))
            sql = Regex.Replace(sql, "\bin\s*\(\s*(@\w+)\s*\)",
                                Function(m)
                                    If Not values.ContainsKey(m.Groups(1).Value) Then Return m.Value
                                    Dim list As List(Of String) = Entries(values(m.Groups(1).Value))
                                    If list.Count = 0 Then Return "in (null)"
                                    Dim names = list.Select(Function(v, i) m.Groups(1).Value & "_" & i).ToList()
                                    bound.AddRange(names.Select(Function(n, i) New KeyValuePair(Of String, Object)(n, list(i))))
                                    Return "in (" & String.Join(", ", names) & ")"
                                End Function, RegexOptions.IgnoreCase)
            For Each p In values
                If Regex.IsMatch(sql, Regex.Escape(p.Key) & "\b", RegexOptions.IgnoreCase) Then
                    Dim quoted As Boolean = TypeOf p.Value Is String AndAlso CStr(p.Value).Trim().StartsWith("'")
                    bound.Add(New KeyValuePair(Of String, Object)(p.Key, If(quoted, Entries(p.Value).FirstOrDefault(), p.Value)))
                End If
            Next
            Dim wasOpen As Boolean = Connection.State = ConnectionState.Open
            If Not wasOpen Then Connection.Open()
            Try
                Using cmd As System.Data.Common.DbCommand = Connection.CreateCommand()
                    cmd.CommandText = sql
                    For Each p In bound
                        Dim param = cmd.CreateParameter()
                        param.ParameterName = p.Key
                        param.Value = If(p.Value, DBNull.Value)
                        cmd.Parameters.Add(param)
                    Next
                    ' Filled as a data adapter fills (no keys, no read-only columns), so that the hooks can change the rows.
                    Dim dt As New DataTable
                    Using reader = cmd.ExecuteReader()
                        For i As Integer = 0 To reader.FieldCount - 1
                            Dim name As String = reader.GetName(i)
                            Dim n As Integer = 0
                            While dt.Columns.Contains(If(n = 0, name, name & n))
                                n += 1
                            End While
                            dt.Columns.Add(If(n = 0, name, name & n), reader.GetFieldType(i))
                        Next
                        Dim row(reader.FieldCount - 1) As Object
                        While reader.Read()
                            reader.GetValues(row)
                            dt.Rows.Add(row)
                        End While
                    End Using
                    dt.AcceptChanges()
                    Return dt
                End Using
            Finally
                If Not wasOpen Then Connection.Close()
            End Try
        End Function

        ''' <summary>The entries of a list as the callers write it ('a','b'); a value without quotes is one entry, "" none.</summary>
        Private Shared Function Entries(value As Object) As List(Of String)
            Dim text As String = Convert.ToString(value).Trim()
            If Not text.StartsWith("'") Then Return If(text = "", New List(Of String), New List(Of String) From {text})
            Return Regex.Matches(text, "'((?:[^']|'')*)'").Cast(Of Match).Select(Function(m) m.Groups(1).Value.Replace("''", "'")).ToList()
        End Function
    End Class

End Namespace
