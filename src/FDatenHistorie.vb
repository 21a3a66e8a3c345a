' Shows change-tracking records from t_fm_changetracking (inserts, updates, deletions) in a grid
' and can export them to an .xls file with Spire.DataExport. Loading the form builds the grid
' columns and fills the user, table-group and change-type combos, but fetches no data. The reload
' button runs LoadDaten, which builds one SQL statement from the current filter choices, runs it
' through the shared data source and keeps the statement in m_SelectStatement. The export handler
' runs that stored statement again on the data source's connection, writing to the path chosen in
' the folder dialog.
Imports TORTERIO.BLL
Imports TORTERIO.LogHandler
Imports TORTERIO.XMLStructure
Imports Spire
Imports System.IO

Public Class FDatenHistorie
    ''' <summary>
    ''' Data source passed in by the caller; it serves the user list, the grid query and the export
    ''' connection.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Result of the last LoadDaten query, bound to the grid.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' Last SQL built by LoadDaten, empty until the first reload. Export runs this text, so it
    ''' reflects the filters as they were at the last reload, not the current combo values.
    ''' </summary>
    Private m_SelectStatement As String = ""

    Public Sub New(ByVal ds As TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        ' Turned off so the grid shows only the columns added in LoadStruktur; other result
        ' columns such as the raw username stay hidden.
        dgDaten.AutoGenerateColumns = False
    End Sub

    Private Sub FDatenHistorie_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The columns must exist before any data is bound. Each loader has its own Try, so one
        ' failing combo does not stop the others from filling.
        Try
            LoadStruktur()
            LoadComboBenutzer()
            LoadComboTabellenname()
            LoadComboTyp()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadComboBenutzer()
        Try
            ' Each returned row is expected to carry benutzername and userid columns, which are
            ' bound below.
            Dim dt As DataTable = Dblayer.GetBenutzerFromHistorie(m_ds)
            For Each dr As DataRow In dt.Rows
                ' Swaps the two parts only when the name has exactly one space, so "Anna Berg"
                ' becomes "Berg Anna". Names with no space or several spaces stay unchanged.
                Dim strcontainer() As String = dr("benutzername").ToString.Split(" "c)
                If strcontainer.Length = 2 Then
                    dr("benutzername") = strcontainer(1) & " " & strcontainer(0)
                End If
            Next
            ' Adds a "keine Auswahl" row. LoadDaten skips the user filter only when the selected
            ' value is "-1".
            TORTERIO.BLL.FMCommon.InsertLeerzeileToDatatable(dt, "userid", "Benutzername", "keine Auswahl")
            cmbBenutzer.DisplayMember = "benutzername"
            cmbBenutzer.ValueMember = "userid"
            ' DataSource is assigned after DisplayMember and ValueMember, so the combo binds once
            ' with the final mapping.
            cmbBenutzer.DataSource = dt
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler beim Auslesen der Benutzer " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Display text and value are the same string. LoadDaten maps each label to a fixed list of
    ''' table names, and "keine Auswahl" matches none of them, which means no table filter.
    ''' </summary>
    Private Sub LoadComboTabellenname()
        Try
            Dim dt As New DataTable
            dt.Columns.Add("distinctwert")
            Dim dr As DataRow = dt.NewRow
            dr("distinctwert") = "keine Auswahl"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("distinctwert") = "Dokumente"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("distinctwert") = "Brandschutzbuch"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("distinctwert") = "Eigenkontrolle"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("distinctwert") = "Rundgang"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("distinctwert") = "Übung"
            dt.Rows.Add(dr)
            dr = dt.NewRow

            cmbTabellenname.DisplayMember = "distinctwert"
            cmbTabellenname.ValueMember = "distinctwert"
            cmbTabellenname.DataSource = dt
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler beim Auslesen der Tabellenname " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Values I, U and D are compared with track.type in LoadDaten. "-1" (Alle) adds no type
    ''' condition.
    ''' </summary>
    Private Sub LoadComboTyp()
        Try
            Dim dt As New DataTable
            dt.Columns.Add("Wert")
            dt.Columns.Add("Anzeige")

            Dim dr As DataRow = dt.NewRow
            dr("Wert") = "I"
            dr("Anzeige") = "Eingefügt"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Wert") = "U"
            dr("Anzeige") = "Geändert"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Wert") = "D"
            dr("Anzeige") = "Gelöscht"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Wert") = "-1"
            dr("Anzeige") = "Alle"
            dt.Rows.Add(dr)

            cmbTyp.DisplayMember = "Anzeige"
            cmbTyp.ValueMember = "Wert"
            cmbTyp.DataSource = dt
            ' Preselects "Alle" by its display text, so the first load shows every change type.
            cmbTyp.Text = "Alle"
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler beim Auslesen der Tabellenname " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The third string of each call is the result column the grid column binds to. colEintrag is
    ''' the only Fill column and takes the remaining width.
    ''' </summary>
    Private Sub LoadStruktur()
        Try
            FMCommon.AddTextboxColumnToDG(dgDaten, "colTyp", "Typ", "Type", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colTabellenname", "Tabellenname", "tablename", 10, 220, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colFieldname", "Spaltenname", "fieldname", 10, 110, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colEintrag", "Eintrag", "eintrag", 10, 250, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colOld", "Alter Wert", "oldvalue", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colNewValue", "Neuer Wert", "newvalue", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colDatum", "Datum der Änderung", "updatedate", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colUsername", "User(Änderung)", "benutzername", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colPK", "PK", "Primarykeyvalue", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            ' Benutzername is the text after the first '@' in username, so "abc@xyz" yields "xyz".
            ' Without an '@', charindex returns 0, the substring starts at 1, and the whole
            ' username is returned.
            Dim strSQL As String = "select  track.*,substring(username,charindex('@', username, 0) + 1,len(username)) as Benutzername " & vbNewLine
            ' The nested CASE picks the first non-empty description from the joined tables in this
            ' fixed order. Each join below matches only when TableName names its own table, so at
            ' most one source applies per row, and eintrag is NULL when none does.
            strSQL &= ",case when len(eigen.inhalt) > 0 then eigen.Inhalt  " & vbNewLine
            strSQL &= vbTab & "else case when  len(eigendatum.monat) > 0 then eigendatum.monat " & vbNewLine
            strSQL &= vbTab & vbTab & "else  case when len(eigenmangel.Bemerkung) > 0  then eigenmangel.Bemerkung " & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & "else case when len(eigenvorgesetzter.Unterscheidung) > 0  then eigenvorgesetzter.Unterscheidung" & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & "else case when len(rund.Beschreibung) > 0  then rund.Beschreibung" & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & vbTab & "else case when len(rundm.Beschreibung) > 0  then rundm.Beschreibung" & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "else case when len(uebung.beschreibung) > 0  then uebung.beschreibung" & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "else case when len(ixDoc.Name) > 0  then ixdoc.Name" & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "End" & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "end " & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & vbTab & "end" & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & vbTab & "end " & vbNewLine
            strSQL &= vbTab & vbTab & vbTab & "end" & vbNewLine
            strSQL &= vbTab & vbTab & " end" & vbNewLine
            strSQL &= vbTab & " end " & vbNewLine
            strSQL &= "end  as eintrag" & vbNewLine
            strSQL &= "from t_fm_changetracking track " & vbNewLine
            strSQL &= "left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = track.primarykeyvalue and TableName='T_Brandschutzbuch_Eigenkontrolle'" & vbNewLine
            ' Only this join converts primarykeyvalue to int before comparing it.
            strSQL &= "left join T_Brandschutzbuch_EigenkontrolleDatum eigenDatum on eigenDatum.AutoID = convert(int,track.primarykeyvalue) and TableName='T_Brandschutzbuch_EigenkontrolleDatum'" & vbNewLine
            strSQL &= "left join T_Brandschutzbuch_EigenkontrolleMangel eigenMangel on eigenMangel.AutoId = track.primarykeyvalue and TableName='T_Brandschutzbuch_EigenkontrolleMangel'" & vbNewLine
            strSQL &= "left join T_Brandschutzbuch_EigenkontrolleVorgesetzter EigenVorgesetzter on EigenVorgesetzter.AutoID =  track.primarykeyvalue and TableName='T_Brandschutzbuch_EigenkontrolleVorgesetzter'" & vbNewLine
            strSQL &= "left join T_Brandschutzbuch_Rundgang rund on rund.AutoID = track.primarykeyvalue and TableName='T_Brandschutzbuch_Rundgang'" & vbNewLine
            strSQL &= "left join T_Brandschutzbuch_RundgangMangel rundm on rundm.AutoID = track.primarykeyvalue and TableName='T_Brandschutzbuch_RundgangMangel'" & vbNewLine
            strSQL &= "left join T_Brandschutzbuch_Uebung Uebung on Uebung.AutoID = track.primarykeyvalue and TableName='T_Brandschutzbuch_Uebung'" & vbNewLine
            strSQL &= "left join ixdoc on ixdoc.id = track.PrimaryKeyValue and TableName = 'ixdoc'" & vbNewLine
            ' "1=1" lets every optional filter below be appended uniformly with "and".
            strSQL &= "where 1=1" & vbNewLine
            ' Rows for t_doc_ext are always excluded, whatever the filters.
            strSQL &= "and tablename <> 't_doc_ext'" & vbNewLine
            If Not cmbBenutzer.SelectedValue = "-1" Then
                ' Prefix match on the raw username using the selected userid. Single quotes are
                ' doubled so the value stays inside the SQL literal.
                strSQL &= "and username like '" & Replace(Convert.ToString(cmbBenutzer.SelectedValue), "'", "''") & "%'" & vbNewLine
            End If
            If cmbTabellenname.SelectedValue = "Dokumente" Then
                strSQL &= "and tablename in ('ixdoc')" & vbNewLine
            ElseIf cmbTabellenname.SelectedValue = "Brandschutzbuch" Then
                strSQL &= "and tablename in ('T_Brandschutzbuch')" & vbNewLine
            ElseIf cmbTabellenname.SelectedValue = "Eigenkontrolle" Then
                ' Some listed tables, for example the Vorlagen tables, have no join above, so
                ' their rows show an empty eintrag.
                strSQL &= "and tablename in ('T_Brandschutzbuch_Eigenkontrolle','T_Brandschutzbuch_EigenkontrolleDatum','T_Brandschutzbuch_EigenkontrolleMangel','T_Brandschutzbuch_EigenkontrollenVorlagen','T_Brandschutzbuch_EigenkontrollenVorlagenZuw','T_Brandschutzbuch_EigenkontrolleVorgesetzter')" & vbNewLine
            ElseIf cmbTabellenname.SelectedValue = "Rundgang" Then
                strSQL &= "and tablename in ('T_Brandschutzbuch_Rundgang','T_Brandschutzbuch_RundgangMangel','T_Brandschutzbuch_RundgangMangelUebernahme')" & vbNewLine
            ElseIf cmbTabellenname.SelectedValue = "Übung" Then
                strSQL &= "and tablename in ('T_Brandschutzbuch_Uebung')" & vbNewLine
            End If
            If Not cmbTyp.SelectedValue = "-1" Then
                ' Quotes are doubled here too, although the combo only offers I, U and D.
                strSQL &= "and track.type='" & Replace(Convert.ToString(cmbTyp.SelectedValue), "'", "''") & "'" & vbNewLine
            End If
            If dtpVon.Checked = True Then
                ' Applied only when the picker is checked. The picker value is turned into text
                ' with ToString under the current culture, and SQL Server parses it with style 103
                ' (dd/mm/yyyy); only the date part is compared, so the whole start day is
                ' included.
                strSQL &= "and convert(date,updatedate,103) >= convert(date,'" & dtpVon.Value.ToString & "',103)" & vbNewLine
            End If
            If dtpBis.Checked = True Then
                ' Same date-only comparison as above, so every change on the end date is included.
                strSQL &= "and convert(date,updatedate,103) <= convert(date,'" & dtpBis.Value.ToString & "',103)" & vbNewLine
            End If
            ' Rows are listed chronologically; entries with the same timestamp are ordered by key
            ' value.
            strSQL &= "order by updatedate,Primarykeyvalue"
            ' Stored before running, so a later export repeats exactly this query.
            m_SelectStatement = strSQL
            m_dt = m_ds.RunQuery(strSQL)
            dgDaten.DataSource = m_dt
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgDaten_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDaten.CellContentClick
        Try
            ' Row or column index -1 (header clicks) is excluded before the column name is read.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso dgDaten.Columns(e.ColumnIndex).Name = "colDelete" Then
                MsgBox("Wollen Sie die Einheit wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdReload_Click(sender As Object, e As EventArgs) Handles cmdReload.Click
        ' The only place LoadDaten is called, so the grid stays empty until the user reloads.
        LoadDaten()
    End Sub

    ''' <summary>
    ''' Needs both a target path and at least one grid row. The file content comes from running
    ''' m_SelectStatement again, not from m_dt.
    ''' </summary>
    Private Sub cmd_Click(sender As Object, e As EventArgs) Handles cmdExcelExport.Click
        Try
            If Not tbFolderAusgabe.Text.ToString = String.Empty Then
                If dgDaten.Rows.Count > 0 Then
                    Dim m_Spire As New Spire.DataExport.XLS.CellExport

                    ' OpenView makes Spire open the written file after saving.
                    m_Spire.ActionAfterExport = Spire.DataExport.Common.ActionType.OpenView
                    m_Spire.AutoFitColWidth = True
                    m_Spire.DataFormats.CultureName = "de-DE"
                    m_Spire.DataFormats.Currency = "#,###,##0.00"
                    ' Date/time format for cells. CultureName above sets de-DE for the number
                    ' formats.
                    m_Spire.DataFormats.DateTime = "yyyy-M-d H:mm"
                    m_Spire.DataFormats.Float = "#,###,##0.00"
                    m_Spire.DataFormats.Integer = "#,###,##0"
                    m_Spire.DataFormats.Time = "H:mm"
                    m_Spire.SheetOptions.AggregateFormat.Font.Name = "Arial"
                    m_Spire.SheetOptions.CustomDataFormat.Font.Name = "Arial"
                    m_Spire.SheetOptions.DefaultFont.Name = "Arial"
                    m_Spire.SheetOptions.FooterFormat.Font.Name = "Arial"
                    m_Spire.SheetOptions.HeaderFormat.Font.Name = "Arial"
                    m_Spire.SheetOptions.HyperlinkFormat.Font.Color = Spire.DataExport.XLS.CellColor.Blue
                    m_Spire.SheetOptions.HyperlinkFormat.Font.Name = "Arial"
                    m_Spire.SheetOptions.HyperlinkFormat.Font.Underline = Spire.DataExport.XLS.XlsFontUnderline.Single
                    m_Spire.SheetOptions.NoteFormat.Alignment.Horizontal = Spire.DataExport.XLS.HorizontalAlignment.Left
                    m_Spire.SheetOptions.NoteFormat.Alignment.Vertical = Spire.DataExport.XLS.VerticalAlignment.Top
                    m_Spire.SheetOptions.NoteFormat.Font.Bold = True
                    m_Spire.SheetOptions.NoteFormat.Font.Name = "Tahoma"
                    m_Spire.SheetOptions.NoteFormat.Font.Size = 8.0!
                    m_Spire.SheetOptions.TitlesFormat.Font.Bold = True
                    m_Spire.SheetOptions.TitlesFormat.Font.Name = "Arial"
                    ' Opened explicitly because Spire runs the command on this connection. The
                    ' Finally closes it even when SaveToFile throws.
                    m_ds.OpenConnection()
                    Try
                        Using m_Cmd As IDbCommand = m_ds.Connection.CreateCommand
                            m_Cmd.CommandText = m_SelectStatement

                            ' Spire executes the command itself and writes its result set to
                            ' FileName.
                            m_Spire.SQLCommand = m_Cmd
                            m_Spire.FileName = tbFolderAusgabe.Text
                            m_Spire.SaveToFile()
                        End Using
                    Finally
                        m_ds.CloseConnection()
                    End Try
                    ' Shown only when SaveToFile returns without an exception.
                    MsgBox("Export erfolgreich", MsgBoxStyle.Information)
                Else
                    MsgBox("Zuerst bitte das SQL-Ausführen.", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("Bitte wählen Sie eine Pfad aus", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDatenHistorie), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdFileauswahl_Click(sender As Object, e As EventArgs) Handles cmdFileauswahl.Click
        Dim m_FBrowser As New FolderBrowserDialog
        If m_FBrowser.ShowDialog = DialogResult.OK Then
            ' The file name is always Export.xls in the chosen folder. Cancelling the dialog keeps
            ' the previous path.
            tbFolderAusgabe.Text = Path.Combine(m_FBrowser.SelectedPath, "Export.xls")
        End If
    End Sub
End Class
