' A user control that lists exercise entries for one record id, year and property, lets the user
' add an entry, deactivate or delete rows, open a row's documents and print a report. The
' constructor stores the context and then builds the grid columns, loads and binds the rows,
' applies permissions and sets tooltips, in that order. LoadDaten is rerun after every insert,
' delete, deactivation and inactive-filter toggle, so the grid, the totals and the save button are
' refreshed together. Input edits enable cmdSave only for users with write rights and a group
' level other than 200. cmdClose treats that enabled state as the "unsaved changes" flag before
' raising UebungEnde.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports TORTERIO.BLL.Documents

Public Class ucUebung

    ''' <summary>
    ''' Raised only from cmdClose_Click, after the optional save prompt, so the host can remove or
    ''' close this control.
    ''' </summary>
    Public Event UebungEnde(ByVal sender As Object, ByVal e As System.EventArgs)

    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Passed unchanged to the load, insert and report queries as the record filter.
    ''' </summary>
    Private m_BrandId As Integer
    ''' <summary>
    ''' Stays 0 when no current user is set; it is passed as the creating user on insert.
    ''' </summary>
    Private m_UID As Integer
    ''' <summary>
    ''' Kept as text for the queries, but converted with CInt when the document dialog is opened, so
    ''' it must hold a numeric year there.
    ''' </summary>
    Private m_jahr As String
    ''' <summary>
    ''' LoadDaten takes its first six characters for the t_brandschutz lookup, so a shorter value
    ''' makes Substring throw and LoadDaten shows its error message.
    ''' </summary>
    Private m_LiegID As String
    ''' <summary>
    ''' Read once in the constructor; it decides whether the delete column is shown, which document
    ''' links appear and whether edits enable cmdSave.
    ''' </summary>
    Private m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Private m_pluginmanager As PlugInManager

    Public Sub New(ByVal ds As TORTERIODataSource, ByVal BrandID As Integer, ByVal jahr As String, ByVal PluginManager As TORTERIO.PlugInLib.PlugInManager,
                   ByVal liegid As String)
        Try
            InitializeComponent()

            m_ds = ds
            m_BrandId = BrandID
            m_jahr = jahr
            m_LiegID = liegid
            m_pluginmanager = PluginManager
            ' Only the columns built in LoadSturktur are shown. Table fields such as uebungsautoid
            ' and dauerstunden remain reachable through each row's DataBoundItem.
            dguebung.AutoGenerateColumns = False

            ' Fetched before the load calls because LoadBerechtigung and the event handlers read
            ' it.
            m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")

            If Not DRARALIOSecurityProvider.CurrentUser Is Nothing Then
                m_UID = DRARALIOSecurityProvider.CurrentUser.ID
            End If

            ' Columns must exist before LoadDaten binds the table and before LoadBerechtigung
            ' hides colDelete by name.
            LoadSturktur()
            LoadDaten()
            LoadBerechtigung()
            LoadTooltips()

        Catch ex As Exception
            ' Any failure here is only shown in a message box; the control is still created,
            ' possibly half initialised.
            MsgBox("Fehler beim Laden. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each column is matched to a table field through its data property name. The "Chk" text
    ''' columns have an empty data property, so they are unbound.
    ''' </summary>
    Private Sub LoadSturktur()
        Try
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colbeschreibung", "Beschreibung", "beschreibung", 250, 200, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' Looked up as "colBeschreibung" although it was added as "colbeschreibung";
            ' DataGridView column-name lookup ignores case.
            dguebung.Columns("colBeschreibung").MinimumWidth = 100
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colabgeschlossen", "Durchgeführt", "abgeschlossen", 10, 120, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' Bound to "art", which is not loaded from the database but filled per row by
            ' LoadDaten before binding.
            BLL.FMCommon.AddTextboxColumnToDG(dguebung, "colArt", "Art", "art", 100, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            ucBrandschutzbuch.dgAddCheckBoxColumn(dguebung, "colUnterweisung", "Unterweisung", "unterweisung", 100, DataGridViewAutoSizeColumnsMode.None, True, False)
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colUnterweisungChk", "Unterweisung", "", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.TopCenter)

            ucBrandschutzbuch.dgAddCheckBoxColumn(dguebung, "colBRUebung", "Alarmübung", "brandschutzuebung", 120, DataGridViewAutoSizeColumnsMode.None, True, False)
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colBRUebungChk", "Brandschutzübung", "", 10, 120, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.TopCenter)

            ucBrandschutzbuch.dgAddCheckBoxColumn(dguebung, "colRaeumung", "Ausbildung, Unterweisung, Übung", "raeumungsuebung", 100, DataGridViewAutoSizeColumnsMode.None, True, False)
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colRaeumungChk", "Räumung", "", 10, 70, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.TopCenter)

            BLL.FMCommon.AddTextboxColumnToDG(dguebung, "colDauer", "Dauer", "dauer", 10, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colCRDAT", "Eingabedatum", "CRDAT", 10, 120, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colCRUser", "Eingabeuser", "CRuser", 10, 190, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colCRUID", "Eingabeuser", "CRUID", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ucBrandschutzbuch.AddTextboxColumnToDG(dguebung, "colAutoid", "autoid", "autoid", 10, 120, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ' Clicking a cell in this link column opens the document dialog in
            ' dguebung_CellContentClick.
            ucBrandschutzbuch.dgAddLinkColumn(dguebung, "colDokumente", "", "Dokumente", 80, DataGridViewAutoSizeColumnsMode.None, False, True)

            ' Shows the deactivate icon. dguebung_CellFormatting replaces it with a blank image
            ' for rows whose colInaktivValue is already true.
            BLL.FMCommon.AddImageColumnToDG(dguebung, "colInaktiv", My.Resources.i_del, 25, Nothing)
            BLL.FMCommon.AddTextboxColumnToDG(dguebung, "colInaktivValue", "inaktivValue", "inaktiv", 24, 25, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            ' Adds the column that the other methods address as "colDelete".
            ucBrandschutzbuch.dgAddDeleteColumn(dguebung)

        Catch ex As Exception
            MsgBox("Fehler beim Laden der Struktur. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Public, so the host can also trigger a refresh.
    ''' </summary>
    Public Sub LoadDaten()
        Try
            lbBrandschutzbuch.Text = ucBrandschutzbuch.Ueberschrifttext

            ' The inactive checkbox is passed along, so toggling it changes which rows the query
            ' returns.
            Dim Tab As DataTable = Dblayer.GetBrandschutzUebung(m_ds, m_BrandId, m_jahr, m_LiegID, chkInaktiv.Checked)
            ' Matches on the first six characters of the property id, with single quotes doubled
            ' for the SQL literal.
            Dim drBS As DataRow = m_ds.GetFirstRow("select * from t_brandschutz where liegid='" + m_LiegID.ToString.Substring(0, 6).Replace("'", "''") + "'")

            ' Only ever sets the checkbox; a false or null value leaves its current state
            ' unchanged.
            If Not IsDBNull(drBS("BS_Raeumungsuebung")) AndAlso drBS("BS_Raeumungsuebung") = True Then
                chkRaeumungsuebung.Checked = True
            End If

            ' New-row entry is allowed only when exactly one row is loaded; 0 or 2 rows both
            ' disable it.
            If Tab.Rows.Count = 1 Then
                dguebung.AllowUserToAddRows = True
            Else
                dguebung.AllowUserToAddRows = False
            End If

            ' Builds the Art text from four flags, one line per true flag. For example,
            ' raeumungsuebung and unterweisung both true give "Ausbildung, Unterweisung, Übung", a
            ' newline, "Unterweisung", a newline. A DBNull flag makes CType throw, and the table
            ' is then never bound.
            For Each row As DataRow In Tab.Rows
                Dim art As String = ""

                If CType(row("raeumungsuebung"), Boolean) Then
                    art = art & "Ausbildung, Unterweisung, Übung" & vbNewLine
                End If
                If CType(row("Brandschutzuebung"), Boolean) Then
                    art = art & "Alarmübung" & vbNewLine
                End If
                If CType(row("unterweisung"), Boolean) Then
                    art = art & "Unterweisung" & vbNewLine
                End If
                If CType(row("raeumungsuebungOEBB"), Boolean) Then
                    art = art & "Räumungsübung" & vbNewLine
                End If

                row("Art") = art
            Next

            ' Bound only after Art is filled, so the grid shows the finished text.
            dguebung.DataSource = Tab

            ' Sums durations in minutes. For example, rows of 1 h 30 and 0 h 45 give 90 + 45 =
            ' 135, which minToTime formats for the total label.
            Dim dauer As Double = 0
            For Each row As DataRow In Tab.Rows
                dauer += row("dauerstunden") * 60 + row("dauerminuten")
            Next

            lbZeit.Text = "Summe: " & BLL.FMCommon.minToTime(CSng(dauer), False)
            lbAnzahl.Text = "Anzahl: " & Tab.Rows.Count
            ' Also reset after each reload, so unsaved input no longer triggers the close prompt
            ' once a delete, deactivation or filter toggle has reloaded the data.
            cmdSave.Enabled = False
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Daten." & ex.Message)
        End Try
    End Sub

    Private Sub LoadBerechtigung()
        Try
            ' The delete column is hidden when the group level is above 100 or writing is not
            ' allowed. Level 50 with write access keeps it; level 150 hides it even with write
            ' access.
            If m_SecPolicyBrandschutzbuch.GroupLevel > 100 Then
                dguebung.Columns("colDelete").Visible = False
            ElseIf m_SecPolicyBrandschutzbuch.AllowWrite = False Then
                dguebung.Columns("colDelete").Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub LoadTooltips()
        Try
            ' Each hint is attached to the label beside the matching checkbox.
            ToolTip1.SetToolTip(lbUnterweisung, "1x jährlich nachweisliche Unterweisung über allgem. Brandverhütungsmaßnahmen, Verhalten im Brandfall, Fkt. brandschutztechnischer Einrichtungen, Bedeutung Alarmzeichen etc. gemäß TRVB O 119, Pkt. 4.6.4")
            ToolTip1.SetToolTip(lbAlarm, "1x jährlich während der Dienstzeit - wenn Alarmeinrichtungen zur Alarmierung der  Bediensteten vorhanden sind (z.B. Lautsprecheranlage, Sirene etc.), gemäß § 12 Abs. 3 B-AStV")
            ToolTip1.SetToolTip(lbAusbildung, "zu Beginn jedes Schuljahres – Ausbildung, Unterweisung, Alarmübung und Räumungsübung " & vbTab & "gemäß TRVB N131")
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucUebung), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dguebung_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dguebung.CellContentClick
        Try
            ' Skips header cells, whose row or column index is -1.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim row As DataRowView = CType(dguebung.Rows(e.RowIndex).DataBoundItem, DataRowView)
                ' Guards against rows with no bound data item.
                If row Is Nothing Then Return

                If dguebung.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' The key comes from the table's uebungsautoid field, not from the
                        ' colAutoid grid column.
                        Dim strSQL As String = "delete from T_Brandschutzbuch_Uebung where autoid= " & row("uebungsautoid")
                        m_ds.ExcecuteNonQuery(strSQL)
                        ' Reload so the row list, the total duration and the count all reflect the
                        ' change.
                        Me.LoadDaten()
                    End If
                ElseIf dguebung.Columns(e.ColumnIndex).Name = "colInaktiv" Then
                    If MsgBox("Wollen Sie den Eintrag wirklich inaktiv setzen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' Soft removal: the row is kept, flagged inactive and then reloaded
                        ' through the inactive filter.
                        Dim strSQL As String = "update T_Brandschutzbuch_Uebung set inaktiv = 1 where autoid= " & row("uebungsautoid")
                        m_ds.ExcecuteNonQuery(strSQL)
                        Me.LoadDaten()
                    End If
                ElseIf dguebung.Columns(e.ColumnIndex).Name = "colDokumente" Then
                    Dim addlink As Boolean = True
                    Dim delLink As Boolean = True

                    ' With no write access or at level 200, neither adding nor removing links is
                    ' offered.
                    If m_SecPolicyBrandschutzbuch.AllowWrite = False OrElse m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                        addlink = False
                        delLink = False
                    End If

                    ' Write access at level 500 or above allows adding but not removing. Any other
                    ' writer, for example level 300, keeps both.
                    If m_SecPolicyBrandschutzbuch.AllowWrite AndAlso m_SecPolicyBrandschutzbuch.GroupLevel >= 500 Then
                        addlink = True
                        delLink = False
                    End If

                    Dim policyproject As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", m_LiegID)
                    Dim policy As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")

                    Dim lokalautoid = CType(row("uebungsautoid"), String)
                    ' Documents are keyed as the property id, "-" and the row's uebungsautoid. The
                    ' dialog is writable if either the property-specific policy or the general
                    ' policy allows writing.
                    Dim f As New BLL.DRARALIO.FDoc(m_ds, m_pluginmanager, ucBrandschutzbuch.m_DocCatID, ucBrandschutzbuch.m_DocWID, m_LiegID & "-" & lokalautoid, policyproject.AllowWrite Or policy.AllowWrite) With {
            .DocServerPath = PropertyService.Get("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente"),
            .DocServerVerifyPath = PropertyService.Get("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify"),
            .DocServerTimeOut = PropertyService.Get("RKVView.Documents.Timeout", 120),
            .DocServerUse = PropertyService.Get("RKVView.Documents.UseDocServer", True),
            .ShowAddLink = addlink,
            .ShowEntfernenColumn = delLink,
            .DocAssignType = DocumentAssignType.NachFunktion
            }

                    ' The document validity range covers the whole selected year: for year Y, from
                    ' 1 January to 31 December of Y.
                    Dim dlz As New Dokumentenlaufzeit(m_ds, True, CInt(lokalautoid), m_LiegID, "Brandschutz", "Brandschutzbuch", m_jahr, True)
                    dlz.DatumFrom = New DateTime(CInt(m_jahr), 1, 1)
                    dlz.DatumTo = New DateTime(CInt(m_jahr), 12, 31)
                    f.DokLaufzeit = dlz
                    f.DokLaufzeit = dlz

                    ' Modal call, so the form is disposed only after the user closes it.
                    f.ShowDialog()
                    f.Dispose()
                End If
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucUebung), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dguebung_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dguebung.CellFormatting
        Try
            If dguebung.Columns(e.ColumnIndex).Name = "colInaktiv" Then
                dguebung.Rows(e.RowIndex).Cells("colInaktiv").ToolTipText = "Übung inaktiv setzen"
                ' Any non-null value other than False counts as inactive and hides the icon.
                If Not IsDBNull(dguebung.Rows(e.RowIndex).Cells("colInaktivValue").Value) AndAlso
                                        Not dguebung.Rows(e.RowIndex).Cells("colInaktivValue").Value = False Then
                    e.Value = My.Resources.blank_gif
                End If
            ElseIf dguebung.Columns(e.ColumnIndex).Name = "colDelete" Then
                dguebung.Rows(e.RowIndex).Cells("colDelete").ToolTipText = "Übung löschen"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validation, confirmation and the reload all happen inside Speichern.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Try
            'Rückfrage Speichern
            If cmdSave.Enabled = True Then
                ' cmdSave.Enabled serves as the dirty flag. UebungEnde is raised whatever the
                ' answer, and also if saving fails, because Speichern catches its own errors.
                If MsgBox("Änderungen noch nicht gespeichert." & vbCrLf &
                           "Wollen Sie die Daten vor dem Schließen speichern?",
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Speichern()
                End If
            End If

            RaiseEvent UebungEnde(Me, New EventArgs)
        Catch ex As Exception
            MsgBox("Fehler beim Schließen." & ex.Message)
        End Try
    End Sub

    Private Sub Speichern()
        Try
            ' An empty description stops the save before any prompt.
            If tbBeschreibung.Text <> String.Empty Then

                If MsgBox("Wollen Sie die Übung wirklich hinzufügen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The date passes if it plus one month is still in the future, or if the
                    ' user's level in the separate two-month policy is below 9999. A date five
                    ' weeks back fails for a level of 9999 or more.
                    If (DateTimePicker1.Value.AddMonths(1) > Now) Or BRSMain.SecPolicy2MonateZurueck.GroupLevel < 9999 Then
                        ' The date part comes from DateTimePicker1 and the time part from
                        ' DateTimePicker2.
                        Dim dtDat As Date = New DateTime(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day,
                                                         DateTimePicker2.Value.Hour, DateTimePicker2.Value.Minute, DateTimePicker2.Value.Second)

                        ' The input fields are not cleared afterwards; only cmdSave is disabled
                        ' and the grid is reloaded.
                        Dblayer.InsertBrandschutzUebung(m_ds, m_BrandId, dtDat, tbBeschreibung.Text, chkRaeumung.Checked, chkBrandschutz.Checked, m_UID,
                                                                                            m_jahr, chkUnterweisung.Checked, m_LiegID,
                                                        CInt(tbDauerStunden.Value), CInt(tbDauerMinuten.Value), chkRaeumungsuebungSOLVALIX.Checked)
                        cmdSave.Enabled = False
                        Me.LoadDaten()
                    Else
                        MsgBox("Abschlußdatum darf nicht mehr als 4 Wochen zurück liegen.", MsgBoxStyle.Information)
                    End If
                End If

            Else
                MsgBox("Beschreibung muss ausgefüllt werden.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Speichern. " & ex.Message)
        End Try
    End Sub


    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Edits mark the form dirty only for users with write access and a level other than 200;
        ' the other input handlers below follow the same rule.
        If m_SecPolicyBrandschutzbuch.AllowWrite AndAlso m_SecPolicyBrandschutzbuch.GroupLevel <> 200 Then
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite AndAlso m_SecPolicyBrandschutzbuch.GroupLevel <> 200 Then
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub tbBeschreibung_TextChanged(sender As Object, e As EventArgs) Handles tbBeschreibung.TextChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite AndAlso m_SecPolicyBrandschutzbuch.GroupLevel <> 200 Then
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub chkRaeumung_CheckedChanged(sender As Object, e As EventArgs) Handles chkRaeumung.CheckedChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite AndAlso m_SecPolicyBrandschutzbuch.GroupLevel <> 200 Then
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub chkBrandschutz_CheckedChanged(sender As Object, e As EventArgs) Handles chkBrandschutz.CheckedChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite AndAlso m_SecPolicyBrandschutzbuch.GroupLevel <> 200 Then
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub chkUnterweisung_CheckedChanged(sender As Object, e As EventArgs) Handles chkUnterweisung.CheckedChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite AndAlso m_SecPolicyBrandschutzbuch.GroupLevel <> 200 Then
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        Try
            ' ---------- Report starten ---------------------------------
            Dim arrInput(0) As String
            arrInput(0) = "000000-000-000"
            Dim Reportpath As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath

            Dim frmReports As New FReports(Reportpath, "BRANDB", arrInput, m_ds.Connection, "",
                                           If(DRARALIOSecurityProvider.CurrentUser Is Nothing, "", DRARALIOSecurityProvider.CurrentUser.Name), ReportWindowStyle.MDIChild,
                                           DRARALIO.EnumReportAusgabe.Bildschirm)
            'Filter setzen
            frmReports.Filter = FReports.FilterScope.AllgemeineSuche

            frmReports.SQLParameters.Add("@brandid", CStr(m_BrandId))
            ' The property id is passed as the report's @rkvid parameter.
            frmReports.SQLParameters.Add("@rkvid", m_LiegID)
            frmReports.SQLParameters.Add("@jahr", m_jahr)

            ' The address text is taken from the shared ucBrandschutzbuch member at print time.
            frmReports.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("LiegObjAdresse", ucBrandschutzbuch.BSBAdresse))

            Dblayer.LoadParameterReportEmailTel(m_ds, frmReports)

            frmReports.SelectedReport = "Brandschutzübungen"
            ' The report choice is fixed here, and the user cannot switch to another report.
            frmReports.SelectReportEnabled = False
            ' The form is shown before the report runs, so it appears as an MDI child and then
            ' renders on screen.
            frmReports.Show()
            frmReports.RunReport()

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucUebung), "Fehler beim Ausdrucken " & ex.Message, ex)
        End Try

    End Sub

    Private Sub chkInaktiv_CheckedChanged(sender As Object, e As EventArgs) Handles chkInaktiv.CheckedChanged
        ' Reloads with the new filter; this also disables cmdSave.
        LoadDaten()
    End Sub
End Class
