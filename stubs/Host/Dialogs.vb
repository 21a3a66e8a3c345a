' Stand-ins for the host's dialogs and helpers the plug-in opens: person pickers (T_FMS_Person), row pickers, the
' one-column row editor, the lookup editor (T_FM_LOOKUP), the room entry, the table print, the Excel export (NPOI)
' and the column description used by the pickers. Plain WinForms dialogs with only what the plug-in calls.
Imports TORTERIO.XMLStructure

Namespace TORTERIO

    ''' <summary>A grid column whose cells are links.</summary>
    Public Class TORTERIO_LinkColumn
        Inherits DataGridViewLinkColumn
    End Class

End Namespace

Namespace TORTERIO.BLL

    ''' <summary>The columns a picker shows: name, header, bound field, width, size mode.</summary>
    Public Class dtSpalten
        Public Class Spalte
            Public Property Name As String
            Public Property Header As String
            Public Property DataProperty As String
            Public Property Width As Integer
            Public Property AutoSize As DataGridViewAutoSizeColumnMode
        End Class

        Public ReadOnly Property Spalten As New List(Of Spalte)

        Public Sub AddNeueSpalte(name As String, header As String, dataProperty As String, width As Integer, autoSize As DataGridViewAutoSizeColumnMode)
            Spalten.Add(New Spalte With {.Name = name, .Header = header, .DataProperty = dataProperty, .Width = width, .AutoSize = autoSize})
        End Sub
    End Class

    ''' <summary>The pieces the dialogs share: a read-only grid, a button bar, a tick column and the columns of a dtSpalten.</summary>
    Friend Module DialogParts
        Friend Function NewGrid() As DataGridView
            Return New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                .AutoGenerateColumns = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False,
                .BackgroundColor = SystemColors.Window}
        End Function

        ''' <summary>A bar at the bottom with the buttons, right-aligned.</summary>
        Friend Function ButtonBar(ParamArray buttons() As Button) As FlowLayoutPanel
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36, .Padding = New Padding(4)}
            For Each b As Button In buttons
                b.Width = 100
                bar.Controls.Add(b)
            Next
            Return bar
        End Function

        ''' <summary>A tick column bound to the Boolean column "auswahl"; the grid stays read-only, a click toggles in code.</summary>
        Friend Sub AddTickColumn(grid As DataGridView)
            grid.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "colAuswahl", .HeaderText = "", .DataPropertyName = "auswahl", .Width = 30})
        End Sub

        ''' <summary>A link column "colLoeschen" bound to the query's column loeschen ('Löschen').</summary>
        Friend Sub AddDeleteLinkColumn(grid As DataGridView)
            grid.Columns.Add(New DataGridViewLinkColumn With {.Name = "colLoeschen", .HeaderText = "", .DataPropertyName = "loeschen", .Width = 70, .ReadOnly = True})
        End Sub

        ''' <summary>The columns of a dtSpalten, bound to the table's columns (names matched case-insensitively).</summary>
        Friend Sub AddColumns(grid As DataGridView, columns As dtSpalten, data As DataTable)
            For Each s As dtSpalten.Spalte In columns.Spalten
                Dim bound As String = If(data.Columns.Contains(s.DataProperty), data.Columns(s.DataProperty).ColumnName, s.DataProperty)
                grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = s.Name, .HeaderText = s.Header, .DataPropertyName = bound, .Width = s.Width, .AutoSizeMode = s.AutoSize})
            Next
        End Sub

        ''' <summary>A DataView LIKE pattern that finds the text anywhere: quotes doubled, wildcards bracketed.</summary>
        Friend Function LikeText(text As String) As String
            Dim sb As New System.Text.StringBuilder()
            For Each c As Char In text
                Select Case c
                    Case "'"c : sb.Append("''")
                    Case "*"c, "%"c, "["c, "]"c : sb.Append("[").Append(c).Append("]")
                    Case Else : sb.Append(c)
                End Select
            Next
            Return "'%" & sb.ToString() & "%'"
        End Function
    End Module

    ''' <summary>Lets the user tick rows of a table; AuswahlString is the ticked rows' values of the key column joined by ";".</summary>
    Public Class FAuswahl
        Inherits Form

        Private ReadOnly m_Data As DataTable
        Private ReadOnly m_KeyColumn As String
        Private ReadOnly m_Grid As DataGridView = NewGrid()

        Public Sub New(ds As TORTERIODataSource, title As String, icon As Icon, caption As String, data As DataTable, columns As dtSpalten, keyColumn As String)
            m_Data = data.Copy()
            m_Data.Columns.Add("auswahl", GetType(Boolean))
            For Each r As DataRow In m_Data.Rows
                r("auswahl") = False
            Next
            m_KeyColumn = keyColumn
            Text = title
            If icon IsNot Nothing Then Me.Icon = icon
            Size = New Size(560, 480)
            MinimizeBox = False
            AddTickColumn(m_Grid)
            AddColumns(m_Grid, columns, m_Data)
            m_Grid.DataSource = m_Data
            AddHandler m_Grid.CellClick, Sub(s, e)
                                             If e.RowIndex >= 0 AndAlso m_Grid.Columns(e.ColumnIndex).Name = "colAuswahl" Then
                                                 Dim row As DataRow = CType(m_Grid.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                                                 row("auswahl") = Not CBool(row("auswahl"))
                                             End If
                                         End Sub
            Dim ok As New Button With {.Text = "OK"}
            Dim cancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel}
            AddHandler ok.Click, Sub(s, e)
                                     AuswahlString = String.Join(";", m_Data.Rows.Cast(Of DataRow).Where(Function(r) CBool(r("auswahl"))).Select(Function(r) r(m_KeyColumn).ToString()))
                                     DialogResult = DialogResult.OK
                                 End Sub
            CancelButton = cancel
            Controls.Add(m_Grid)
            Controls.Add(New Label With {.Text = caption, .Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft})
            Controls.Add(ButtonBar(cancel, ok))
        End Sub

        Public Property RueckgabeNumericOrString As EnumRueckgabeNumericOrString
        Public Property AuswahlString As String = ""
    End Class

    ''' <summary>
    ''' Edits the rows of one column of a plug-in table: lists the rows (WhereBedingungSQL), adds a row (with the
    ''' ZusatzFuerInsertStatements values), changes the value in the grid, deletes a row. A value that is already there
    ''' (in the whole table, or among the rows with the extra values when UseZusatzSpalteFuerVorhandenAbfrage) is refused.
    ''' </summary>
    Public Class FEintragAdd
        Inherits Form

        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_Table As String
        Private ReadOnly m_Column As String
        Private ReadOnly m_KeyColumn As String
        Private ReadOnly m_Columns As dtSpalten
        Private ReadOnly m_Grid As DataGridView = NewGrid()
        Private ReadOnly m_NewValue As New TextBox With {.Width = 200}

        Public Sub New(ds As TORTERIODataSource, title As String, caption As String, table As String, column As String, keyColumn As String, columns As dtSpalten)
            m_ds = ds
            m_Table = table
            m_Column = column
            m_KeyColumn = keyColumn
            m_Columns = columns
            Text = title
            Size = New Size(560, 420)
            MinimizeBox = False
            m_Grid.ReadOnly = False
            Dim add As New Button With {.Text = "Hinzufügen", .Width = 100}
            AddHandler add.Click, AddressOf AddRow
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            top.Controls.Add(New Label With {.Text = caption & ":", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)})
            top.Controls.Add(m_NewValue)
            top.Controls.Add(add)
            Dim btnClose As New Button With {.Text = "Schließen", .DialogResult = DialogResult.OK}
            CancelButton = btnClose
            Controls.Add(m_Grid)
            Controls.Add(top)
            Controls.Add(ButtonBar(btnClose))
            AddHandler m_Grid.CellValidating, AddressOf ChangeRow
            AddHandler m_Grid.CellContentClick, AddressOf DeleteRow
        End Sub

        Public Property WhereBedingungSQL As String = ""
        Public ReadOnly Property ZusatzFuerInsertStatements As New Dictionary(Of String, Object)
        Public Property UseZusatzSpalteFuerVorhandenAbfrage As Boolean
        Public Property EnumModulUnterscheidung As Enum_ModulUnterscheidung

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            LoadRows()
        End Sub

        Private Sub LoadRows()
            Dim dt As DataTable = m_ds.RunQuery("select *, 'Löschen' as loeschen from " & m_Table & " " & WhereBedingungSQL & " order by " & m_Column)
            If m_Grid.Columns.Count = 0 Then
                AddColumns(m_Grid, m_Columns, dt)
                For Each c As DataGridViewColumn In m_Grid.Columns
                    c.ReadOnly = Not String.Equals(c.DataPropertyName, m_Column, StringComparison.OrdinalIgnoreCase)
                Next
                AddDeleteLinkColumn(m_Grid)
            End If
            m_Grid.DataSource = dt
        End Sub

        ''' <summary>True when the value is there already (among the rows with the extra values when so set).</summary>
        Private Function Exists(value As String) As Boolean
            Dim sql As String = "select count(*) from " & m_Table & " where " & m_Column & " = @value"
            Dim parameters As New List(Of Common.DbParameter) From {m_ds.GetNewParameter("@value", value)}
            If UseZusatzSpalteFuerVorhandenAbfrage Then
                For Each z In ZusatzFuerInsertStatements
                    sql &= " and " & z.Key & " = @z" & parameters.Count
                    parameters.Add(m_ds.GetNewParameter("@z" & parameters.Count, z.Value))
                Next
            End If
            Return CInt(m_ds.GetValue(sql, parameters.ToArray())) > 0
        End Function

        Private Sub AddRow(sender As Object, e As EventArgs)
            Dim value As String = m_NewValue.Text.Trim()
            If value = "" Then Return
            If Exists(value) Then
                MessageBox.Show("""" & value & """ ist bereits vorhanden.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim iu As New InsertUpateManager(m_ds, m_Table)
            iu.AddDataParameter(m_Column, value)
            For Each z In ZusatzFuerInsertStatements
                iu.AddDataParameter(z.Key, z.Value)
            Next
            iu.PerformInsert()
            m_NewValue.Clear()
            LoadRows()
        End Sub

        ''' <summary>A changed value is written at once; an empty or existing one is refused and the rows are read again.</summary>
        Private Sub ChangeRow(sender As Object, e As DataGridViewCellValidatingEventArgs)
            If e.RowIndex < 0 OrElse m_Grid.Columns(e.ColumnIndex).ReadOnly OrElse Not m_Grid.IsCurrentCellInEditMode Then Return
            Dim value As String = CStr(e.FormattedValue).Trim()
            If value = m_Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString() Then Return
            If value = "" OrElse Exists(value) Then
                If value <> "" Then MessageBox.Show("""" & value & """ ist bereits vorhanden.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The rows are read again once the edit has ended, so the old value shows.
                BeginInvoke(New MethodInvoker(AddressOf LoadRows))
                Return
            End If
            Dim iu As New InsertUpateManager(m_ds, m_Table)
            iu.AddDataParameter(m_Column, value)
            iu.AddWhereParameter(m_KeyColumn, CType(m_Grid.Rows(e.RowIndex).DataBoundItem, DataRowView)(m_KeyColumn))
            iu.PerformUpdate()
        End Sub

        Private Sub DeleteRow(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse m_Grid.Columns(e.ColumnIndex).Name <> "colLoeschen" Then Return
            Dim row As DataRowView = CType(m_Grid.Rows(e.RowIndex).DataBoundItem, DataRowView)
            If MessageBox.Show("Wollen Sie """ & row(m_Column).ToString() & """ wirklich löschen?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            m_ds.ExcecuteNonQuery("delete from " & m_Table & " where " & m_KeyColumn & " = @key", m_ds.GetNewParameter("@key", row(m_KeyColumn)))
            LoadRows()
        End Sub
    End Class

    ''' <summary>Edits the values of one lookup (T_FM_LOOKUP bereich/subbereich/name); OK when something was changed.</summary>
    Public Class FLookup
        Inherits Form

        Private ReadOnly m_Editor As LookupBearbeiten

        Public Sub New(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String, userId As Integer, valueColumn As String)
            m_Editor = New LookupBearbeiten(ds, userId, bereich, subBereich, name) With {.Dock = DockStyle.Fill}
            Text = name & " bearbeiten"
            Size = New Size(480, 420)
            MinimizeBox = False
            Dim btnClose As New Button With {.Text = "Schließen"}
            AddHandler btnClose.Click, Sub(s, e) Close()
            CancelButton = btnClose
            Controls.Add(m_Editor)
            Controls.Add(ButtonBar(btnClose))
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            DialogResult = If(m_Editor.Changed, DialogResult.OK, DialogResult.Cancel)
            MyBase.OnFormClosing(e)
        End Sub

        ''' <summary>The values of one lookup (display_name, value_str).</summary>
        Public Shared Function GetLookupWerte(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String) As DataTable
            Return FMCommon.GetLookup(ds, bereich, subBereich, name)
        End Function
    End Class

    ''' <summary>
    ''' The lookup editor as a control: lists the values (display_name, value_str), adds one (both from the text
    ''' entered), changes either in the grid, deletes one.
    ''' </summary>
    Public Class LookupBearbeiten
        Inherits UserControl

        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_Bereich As String
        Private ReadOnly m_SubBereich As String
        Private ReadOnly m_Name As String
        Private ReadOnly m_Grid As DataGridView = NewGrid()
        Private ReadOnly m_NewValue As New TextBox With {.Width = 260}

        Public Sub New(ds As TORTERIODataSource, userId As Integer, bereich As String, subBereich As String, name As String)
            m_ds = ds
            m_Bereich = bereich
            m_SubBereich = subBereich
            m_Name = name
            Size = New Size(620, 340)
            MinimumSize = New Size(360, 200)
            m_Grid.ReadOnly = False
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colDisplay", .HeaderText = "Anzeige", .DataPropertyName = "display_name", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colValue", .HeaderText = "Wert", .DataPropertyName = "value_str", .Width = 150})
            AddDeleteLinkColumn(m_Grid)
            Dim add As New Button With {.Text = "Hinzufügen", .Width = 100}
            AddHandler add.Click, AddressOf AddValue
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            top.Controls.Add(New Label With {.Text = name & ":", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)})
            top.Controls.Add(m_NewValue)
            top.Controls.Add(add)
            Controls.Add(m_Grid)
            Controls.Add(top)
            AddHandler m_Grid.CellValueChanged, AddressOf ChangeValue
            AddHandler m_Grid.CellContentClick, AddressOf DeleteValue
            LoadValues()
        End Sub

        ''' <summary>True once a value was added, changed or deleted.</summary>
        Public ReadOnly Property Changed As Boolean
            Get
                Return m_Changed
            End Get
        End Property
        Private m_Changed As Boolean

        Private Sub LoadValues()
            m_Grid.DataSource = m_ds.RunQuery("select id, display_name, value_str, 'Löschen' as loeschen from t_fm_lookup where bereich = @b and subbereich = @s and name = @n order by sortierung, display_name",
                                              m_ds.GetNewParameter("@b", m_Bereich), m_ds.GetNewParameter("@s", m_SubBereich), m_ds.GetNewParameter("@n", m_Name))
        End Sub

        Private Sub AddValue(sender As Object, e As EventArgs)
            Dim value As String = m_NewValue.Text.Trim()
            If value = "" Then Return
            Dim keys() As Common.DbParameter = {m_ds.GetNewParameter("@b", m_Bereich), m_ds.GetNewParameter("@s", m_SubBereich), m_ds.GetNewParameter("@n", m_Name), m_ds.GetNewParameter("@v", value)}
            If CInt(m_ds.GetValue("select count(*) from t_fm_lookup where bereich = @b and subbereich = @s and name = @n and (value_str = @v or display_name = @v)", keys)) > 0 Then
                MessageBox.Show("""" & value & """ ist bereits vorhanden.", m_Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            m_ds.ExcecuteNonQuery("insert into t_fm_lookup (bereich, subbereich, name, display_name, value_str, sortierung) " &
                                  "select @b, @s, @n, @v, @v, coalesce(max(sortierung), 0) + 1 from t_fm_lookup where bereich = @b and subbereich = @s and name = @n", keys)
            m_Changed = True
            m_NewValue.Clear()
            LoadValues()
        End Sub

        Private Sub ChangeValue(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse m_Grid.Columns(e.ColumnIndex).ReadOnly Then Return
            Dim row As DataRowView = CType(m_Grid.Rows(e.RowIndex).DataBoundItem, DataRowView)
            Dim iu As New InsertUpateManager(m_ds, "t_fm_lookup")
            iu.AddDataParameter(m_Grid.Columns(e.ColumnIndex).DataPropertyName, m_Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Trim())
            iu.AddWhereParameter("id", row("id"))
            iu.PerformUpdate()
            m_Changed = True
        End Sub

        Private Sub DeleteValue(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse m_Grid.Columns(e.ColumnIndex).Name <> "colLoeschen" Then Return
            Dim row As DataRowView = CType(m_Grid.Rows(e.RowIndex).DataBoundItem, DataRowView)
            If MessageBox.Show("Wollen Sie """ & row("display_name").ToString() & """ wirklich löschen?", m_Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            m_ds.ExcecuteNonQuery("delete from t_fm_lookup where id = @id", m_ds.GetNewParameter("@id", row("id")))
            m_Changed = True
            LoadValues()
        End Sub
    End Class

    ''' <summary>
    ''' Picks persons of T_FMS_Person (persons marked virtuell only with ShowVirtuellePersonen): a name search, a tick
    ''' per person, at most maxCount (with 1, a tick replaces the other). PNRs and Names are ";"-lists in the order
    ''' chosen; Names as FMPerson.PNRs2Names gives them.
    ''' </summary>
    Public Class FPersauswahl
        Inherits Form

        Public Enum ExternalActions
            AllMitarbeiter = 0
        End Enum

        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_MaxCount As Integer
        Private ReadOnly m_Selected As New List(Of String)
        Private ReadOnly m_Search As New TextBox With {.Width = 260}
        Private ReadOnly m_Info As New Label With {.AutoSize = True, .Padding = New Padding(8, 6, 0, 0)}
        Private ReadOnly m_Grid As DataGridView = NewGrid()
        Private m_Persons As DataTable

        Public Sub New(ds As TORTERIODataSource, pnrs As String, maxCount As Integer, actions As ExternalActions)
            m_ds = ds
            m_MaxCount = maxCount
            For Each p As String In If(pnrs, "").Split(";"c)
                If p.Trim() <> "" AndAlso Not m_Selected.Contains(p.Trim()) Then m_Selected.Add(p.Trim())
            Next
            Text = "Personenauswahl"
            Size = New Size(600, 480)
            MinimizeBox = False
            AddTickColumn(m_Grid)
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "PNR", .DataPropertyName = "pnr", .Width = 80})
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Kurzzeichen", .DataPropertyName = "ident", .Width = 110})
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Familienname", .DataPropertyName = "fnam", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Vorname", .DataPropertyName = "vnam", .Width = 130})
            AddHandler m_Grid.CellClick, AddressOf Toggle
            AddHandler m_Search.TextChanged, Sub(s, e) ApplySearch()
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            top.Controls.Add(New Label With {.Text = "Name:", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)})
            top.Controls.Add(m_Search)
            top.Controls.Add(m_Info)
            Dim ok As New Button With {.Text = "OK"}
            Dim cancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel}
            AddHandler ok.Click, Sub(s, e)
                                     Me.PNRs = String.Concat(m_Selected.Select(Function(p) p & ";"))
                                     Names = FMPerson.PNRs2Names(m_ds, Me.PNRs, ";")
                                     DialogResult = DialogResult.OK
                                 End Sub
            CancelButton = cancel
            Controls.Add(m_Grid)
            Controls.Add(top)
            Controls.Add(ButtonBar(cancel, ok))
        End Sub

        Public Property ShowVirtuellePersonen As Boolean
        Public Property PNRs As String = ""
        Public Property Names As String = ""

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            m_Persons = m_ds.RunQuery("select pnr, ident, fnam, vnam from t_fms_person" & If(ShowVirtuellePersonen, "", " where virtuell is not true") & " order by fnam, vnam")
            m_Persons.Columns.Add("auswahl", GetType(Boolean))
            For Each r As DataRow In m_Persons.Rows
                r("auswahl") = m_Selected.Contains(r("pnr").ToString())
            Next
            ' Only persons of the list stay chosen.
            m_Selected.RemoveAll(Function(p) Not m_Persons.Rows.Cast(Of DataRow).Any(Function(r) r("pnr").ToString() = p))
            m_Grid.DataSource = m_Persons
            ShowInfo()
            m_Search.Select()
        End Sub

        Private Sub ApplySearch()
            Dim t As String = LikeText(m_Search.Text.Trim())
            m_Persons.DefaultView.RowFilter = If(m_Search.Text.Trim() = "", "", "ident like " & t & " or fnam like " & t & " or vnam like " & t & " or pnr like " & t)
        End Sub

        Private Sub Toggle(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse m_Grid.Columns(e.ColumnIndex).Name <> "colAuswahl" Then Return
            Dim row As DataRow = CType(m_Grid.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            Dim pnr As String = row("pnr").ToString()
            If CBool(row("auswahl")) Then
                m_Selected.Remove(pnr)
                row("auswahl") = False
            ElseIf m_MaxCount = 1 Then
                For Each r As DataRow In m_Persons.Rows
                    r("auswahl") = False
                Next
                m_Selected.Clear()
                m_Selected.Add(pnr)
                row("auswahl") = True
            ElseIf m_MaxCount <= 0 OrElse m_Selected.Count < m_MaxCount Then
                m_Selected.Add(pnr)
                row("auswahl") = True
            End If
            ShowInfo()
        End Sub

        Private Sub ShowInfo()
            m_Info.Text = m_Selected.Count & " ausgewählt" & If(m_MaxCount > 0, " (höchstens " & m_MaxCount & ")", "")
            m_Info.ForeColor = If(m_MaxCount > 0 AndAlso m_Selected.Count >= m_MaxCount, Color.DarkRed, SystemColors.ControlText)
        End Sub
    End Class

    ''' <summary>
    ''' Enters a room id (the host has no rooms table here). Shown non-modal: NonModualDialogResult is True when the
    ''' user confirmed, ToString is the room id entered.
    ''' </summary>
    Public Class StandortSelector
        Inherits Form

        Private ReadOnly m_RoomId As New TextBox With {.Width = 220}

        Public Sub New(ds As TORTERIODataSource, roomId As String, multiSelect As Boolean)
            Text = "Raum auswählen"
            Size = New Size(380, 130)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False
            MaximizeBox = False
            StartPosition = FormStartPosition.CenterScreen
            m_RoomId.Text = roomId
            Dim row As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 36, .Padding = New Padding(4)}
            row.Controls.Add(New Label With {.Text = "Raum-ID:", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)})
            row.Controls.Add(m_RoomId)
            Dim ok As New Button With {.Text = "OK"}
            Dim cancel As New Button With {.Text = "Abbrechen"}
            AddHandler ok.Click, Sub(s, e)
                                     NonModualDialogResult = True
                                     Close()
                                 End Sub
            AddHandler cancel.Click, Sub(s, e) Close()
            AcceptButton = ok
            CancelButton = cancel
            Controls.Add(row)
            Controls.Add(ButtonBar(cancel, ok))
        End Sub

        Public Property NonModualDialogResult As Boolean

        Public Overrides Function ToString() As String
            Return m_RoomId.Text.Trim()
        End Function
    End Class

    ''' <summary>
    ''' Prints a grid as a table: title, subtitle, the visible columns (in display order) and rows, over as many pages
    ''' as needed. With a printer: a print preview; without one: PNG pages in AppDataPath, the first one opened.
    ''' </summary>
    Public Class Tabelle_Ausdrucken
        Public Property Titel As String = ""
        Public Property SubTitel As String = ""
        Public Property UseLogoRight As Boolean
        Public Property ShowLogoRight As Boolean

        Private m_Headers As List(Of String)
        Private m_Widths As List(Of Single)
        Private m_Rows As List(Of String())
        Private m_Next As Integer
        Private m_Page As Integer

        Public Sub Ausdrucken(dgv As DataGridView)
            Dim cols = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso Not TypeOf c Is DataGridViewImageColumn).OrderBy(Function(c) c.DisplayIndex).ToList()
            m_Headers = cols.Select(Function(c) c.HeaderText).ToList()
            m_Widths = cols.Select(Function(c) CSng(c.Width)).ToList()
            m_Rows = New List(Of String())
            For Each r As DataGridViewRow In dgv.Rows
                If r.IsNewRow OrElse Not r.Visible Then Continue For
                m_Rows.Add(cols.Select(Function(c) CellText(r.Cells(c.Index).FormattedValue)).ToArray())
            Next
            m_Next = 0
            m_Page = 0
            If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                Using doc As New Printing.PrintDocument With {.DocumentName = Titel},
                      preview As New PrintPreviewDialog With {.Document = doc, .Width = 900, .Height = 700}
                    AddHandler doc.BeginPrint, Sub(s, e)
                                                   m_Next = 0
                                                   m_Page = 0
                                               End Sub
                    AddHandler doc.PrintPage, Sub(s, e) e.HasMorePages = DrawPage(e.Graphics, e.MarginBounds)
                    preview.ShowDialog()
                End Using
            Else
                ' A4 at 100 dpi, margins of one inch as a printer's page has them.
                Dim files As New List(Of String)
                Dim stamp As String = Now.ToString("yyyyMMdd_HHmmss")
                Do
                    Using page As New Bitmap(827, 1169)
                        Dim more As Boolean
                        Using g As Graphics = Graphics.FromImage(page)
                            g.Clear(Color.White)
                            g.PageUnit = GraphicsUnit.Pixel
                            more = DrawPage(g, New Rectangle(100, 100, 627, 969))
                        End Using
                        Dim file As String = IO.Path.Combine(TORTERIO.PlugInLib.PlugInManager.AppDataPath, "Tabelle_" & stamp & "_" & m_Page & ".png")
                        page.Save(file, Imaging.ImageFormat.Png)
                        files.Add(file)
                        If Not more Then Exit Do
                    End Using
                Loop
                Documents.DocumentHelper.OpenFile(files(0), True)
            End If
        End Sub

        Private Shared Function CellText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse TypeOf value Is Image Then Return ""
            If TypeOf value Is Boolean Then Return If(CBool(value), "Ja", "Nein")
            If TypeOf value Is CheckState Then Return If(CType(value, CheckState) = CheckState.Checked, "Ja", "Nein")
            Return value.ToString()
        End Function

        ''' <summary>Draws the next page into the bounds; True when rows are left for another page.</summary>
        Private Function DrawPage(g As Graphics, bounds As Rectangle) As Boolean
            m_Page += 1
            Dim y As Single = bounds.Top
            Using titleFont As New Font("Arial", 14, FontStyle.Bold), subFont As New Font("Arial", 10), headFont As New Font("Arial", 8, FontStyle.Bold), cellFont As New Font("Arial", 8),
                  fmt As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                If Titel <> "" Then
                    g.DrawString(Titel, titleFont, Brushes.Black, bounds.Left, y)
                    y += titleFont.GetHeight(g) + 4
                End If
                If SubTitel <> "" Then
                    g.DrawString(SubTitel, subFont, Brushes.Black, bounds.Left, y)
                    y += subFont.GetHeight(g) + 4
                End If
                y += 6
                Dim scale As Single = bounds.Width / Math.Max(1.0F, m_Widths.Sum())
                Dim lineHeight As Single = cellFont.GetHeight(g) + 4
                Dim drawRow = Sub(cells As IList(Of String), font As Font)
                                  Dim x As Single = bounds.Left
                                  For i = 0 To cells.Count - 1
                                      g.DrawString(cells(i), font, Brushes.Black, New RectangleF(x + 1, y + 2, m_Widths(i) * scale - 2, lineHeight), fmt)
                                      x += m_Widths(i) * scale
                                  Next
                                  y += lineHeight
                              End Sub
                drawRow(m_Headers, headFont)
                g.DrawLine(Pens.Black, bounds.Left, y, bounds.Right, y)
                Dim footer As Single = bounds.Bottom - lineHeight
                While m_Next < m_Rows.Count AndAlso y + lineHeight <= footer
                    drawRow(m_Rows(m_Next), cellFont)
                    g.DrawLine(Pens.LightGray, bounds.Left, y, bounds.Right, y)
                    m_Next += 1
                End While
                g.DrawString("Seite " & m_Page & "   " & Now.ToString("dd.MM.yyyy"), cellFont, Brushes.Black, bounds.Left, footer)
            End Using
            Return m_Next < m_Rows.Count
        End Function
    End Class

End Namespace

Namespace TORTERIO.BLL.Persons

    ''' <summary>The host's person picker over T_FMS_Person: shows FPersauswahl; PNRs and Names are ";"-lists of the chosen persons.</summary>
    Public Class PersonSelector
        Public Enum FormContent
            General
            PersonsOnly
            PNROnly
            PNR_Ident
            AllePersonen
        End Enum

        Public Enum FormInitialState
            Empty
            UseTagValues
            DisplayCompactOverview
            NameSearch
        End Enum

        Public Enum ExternalActions
            DisableAllExternalActions
            ActivateAllTabs
            InsertUpdate
            FullVisibilityForTandFMPersons
        End Enum

        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_MaxCount As Integer

        Public Sub New(pnrs As String, maxCount As Integer, ds As TORTERIODataSource, content As FormContent, Optional initialState As FormInitialState = FormInitialState.UseTagValues,
                       Optional actions As ExternalActions = ExternalActions.DisableAllExternalActions, Optional filter As Object = Nothing)
            m_ds = ds
            m_MaxCount = maxCount
            Me.PNRs = If(pnrs, "")
        End Sub

        ''' <summary>Picks from the persons of the given table.</summary>
        Public Sub New(pnrs As String, maxCount As Integer, ds As TORTERIODataSource, table As String)
            Me.New(pnrs, maxCount, ds, FormContent.General)
        End Sub

        Public Property ShowVirtuellePersonen As Boolean

        Public Property PNRs As String = ""
        Public Property Names As String = ""

        ''' <summary>Shows the picker; on OK, PNRs and Names are the chosen persons.</summary>
        Public Function ShowSelector(owner As IWin32Window) As DialogResult
            Using f As New FPersauswahl(m_ds, PNRs, m_MaxCount, FPersauswahl.ExternalActions.AllMitarbeiter) With {.ShowVirtuellePersonen = ShowVirtuellePersonen, .StartPosition = FormStartPosition.CenterParent}
                Dim result As DialogResult = f.ShowDialog(owner)
                If result = DialogResult.OK Then
                    PNRs = f.PNRs
                    Names = f.Names
                End If
                Return result
            End Using
        End Function
    End Class

End Namespace

Namespace TORTERIO.BLL.DatenExport

    ''' <summary>Exports a table to an .xls sheet (NPOI) and opens it; without FileName a file in the temp folder.</summary>
    Public Class ExcelExport
        Public Sub New(data As DataTable)
            Me.Data = data
        End Sub

        Public ReadOnly Property Data As DataTable
        Public Property ShowUeberschrift As Boolean = True
        Public Property AutoSpaltenbreite As Boolean = True
        Public Property Startzeile As Integer = 1
        Public Property Startspalte As Integer = 1
        Public Property FileName As String

        Public Sub ExportData()
            If String.IsNullOrEmpty(FileName) Then FileName = IO.Path.Combine(IO.Path.GetTempPath(), "Export_" & Now.ToString("yyyyMMdd_HHmmss") & ".xls")
            XlsWriter.Write(Data, FileName, ShowUeberschrift, Startzeile, Startspalte, AutoSpaltenbreite)
            Documents.DocumentHelper.OpenFile(FileName, False)
        End Sub
    End Class

    ''' <summary>Writes a DataTable to an .xls file through NPOI: an optional header row, then one row per data row.</summary>
    Friend Class XlsWriter
        Friend Shared Sub Write(data As DataTable, fileName As String, header As Boolean, startRow As Integer, startColumn As Integer, autoSize As Boolean)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
            Dim sheet = book.CreateSheet("Export")
            Dim dateStyle = book.CreateCellStyle()
            dateStyle.DataFormat = book.CreateDataFormat().GetFormat("dd.mm.yyyy hh:mm")
            Dim headStyle = book.CreateCellStyle()
            Dim bold = book.CreateFont()
            bold.IsBold = True
            headStyle.SetFont(bold)
            Dim r As Integer = Math.Max(0, startRow - 1)
            Dim c0 As Integer = Math.Max(0, startColumn - 1)
            If header Then
                Dim row = sheet.CreateRow(r)
                For i = 0 To data.Columns.Count - 1
                    Dim cell = row.CreateCell(c0 + i)
                    cell.SetCellValue(data.Columns(i).ColumnName)
                    cell.CellStyle = headStyle
                Next
                r += 1
            End If
            For Each dr As DataRow In data.Rows
                Dim row = sheet.CreateRow(r)
                For i = 0 To data.Columns.Count - 1
                    Dim v As Object = dr(i)
                    If v Is DBNull.Value Then Continue For
                    Dim cell = row.CreateCell(c0 + i)
                    If TypeOf v Is DateTime Then
                        cell.SetCellValue(CDate(v))
                        cell.CellStyle = dateStyle
                    ElseIf TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf TypeOf v Is Byte OrElse TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single OrElse TypeOf v Is Double Then
                        cell.SetCellValue(Convert.ToDouble(v))
                    Else
                        Dim s As String = v.ToString()
                        cell.SetCellValue(If(s.Length > 32767, s.Substring(0, 32767), s))
                    End If
                Next
                r += 1
            Next
            If autoSize Then
                For i = 0 To data.Columns.Count - 1
                    Try
                        sheet.AutoSizeColumn(c0 + i)
                    Catch ex As Exception
                        ' Sizing needs the fonts; without them the default width stays.
                    End Try
                Next
            End If
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub
    End Class

End Namespace

Namespace TORTERIO.BLL.Localization

    ''' <summary>The host's text resources: a key without a translation gives its last part.</summary>
    Public Class TORTERIOResourceManager
        Public Shared ReadOnly Property SR As New TORTERIOResourceManager

        Public Function GetResource(key As String) As String
            Dim i As Integer = key.LastIndexOf("$"c)
            Return If(i >= 0, key.Substring(i + 1), key)
        End Function
    End Class

End Namespace
