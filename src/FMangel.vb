' Shows and edits the Mangel entries of one self-inspection for one property and year, stores them
' in T_Brandschutzbuch_EigenkontrolleMangel, and keeps reminder appointments, orders and attached
' documents in step with them. Load builds the grid columns, fills the remark combo, binds the
' rows to m_dt, applies the permissions and disables saving. Grid edits and added rows enable
' saving. Speichern then walks every row of m_dt, inserting new rows and updating existing ones,
' raises reminder events and reloads. m_dt and m_SecPolicyBrandschutzbuch are shared by nearly all
' methods, so reloading replaces the table the other handlers work on.
Imports GarlaRen.ucBrandschutzbuch
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.BLL.PM
Imports TORTERIO.BLL.PM.Parameters
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib

Public Class FMangel
    Private m_ds As XMLStructure.TORTERIODataSource
    Private m_LiegID As String
    Private m_EigenkontrolleID As Integer
    Private m_jahr As String
    ''' <summary>
    ''' Table bound to dgMangel. cmdAdd appends to it, the delete link removes added rows from it,
    ''' and Speichern writes all of its rows. Each call to LoadDaten replaces it, which drops
    ''' unsaved changes.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' Text shown in the heading and put into the remark combo as the default remark for new rows.
    ''' </summary>
    Private m_Inhalt As String
    ''' <summary>
    ''' Read once in the constructor. A GroupLevel of 100 or less enables deleting, 200 makes the
    ''' grid read-only, and 500 or more with write access limits the document window to adding.
    ''' </summary>
    Private m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Private m_PluginManager As PlugInManager
    ''' <summary>
    ''' Only stores the arguments. Turning off AutoGenerateColumns means the grid shows just the
    ''' columns built in LoadStrukur, matched to the data by DataPropertyName.
    ''' </summary>
    Public Sub New(ds As XMLStructure.TORTERIODataSource, LiegID As String, EigenkontrolleID As Integer, jahr As String, Inhalt As String, pluginmanager As PlugInManager)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_LiegID = LiegID
        m_EigenkontrolleID = EigenkontrolleID
        m_jahr = jahr
        m_Inhalt = Inhalt
        m_PluginManager = pluginmanager
        dgMangel.AutoGenerateColumns = False

        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")

    End Sub
    ''' <summary>
    ''' Order matters. Columns exist before data is bound. The combo gets its DataSource before
    ''' LoadDaten sets its Text, because binding a ComboBox selects its first item and would replace
    ''' the preset remark. Buttons are disabled last, so the form opens with nothing to save.
    ''' </summary>
    Private Sub FMangel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadStrukur()
        LoadCombo()
        LoadDaten()
        LoadBerechtigung()
        AktivINAktivButtons(False)

    End Sub
    ''' <summary>
    ''' Columns appear in the order they are added. The customer setting only moves the documents
    ''' link: the conditions at 49 and 88 are opposites, so exactly one colDok is added.
    ''' </summary>
    Private Sub LoadStrukur()
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colAutoID", "ID", "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
        FMCommon.AddCheckboxColumnToDG(dgMangel, "colChk", "Mangel", "ismangel", 55, DataGridViewAutoSizeColumnsMode.None, False, True, False)
        FMCommon.AddCheckboxColumnToDG(dgMangel, "colChkHinweis", "Hinweis", "isHinweis", 55, DataGridViewAutoSizeColumnsMode.None, False, True, False)

        If (PropertyService.Get("RKVView.Costumer", "") = "SelviVo") Then
            FMCommon.AddLinkColumnToDG(dgMangel, "colDok", "Dokumente", "dokumente", 100, DataGridViewAutoSizeColumnsMode.None, False, True)
        End If

        ucBrandschutzbuch.dgAddDatumColumn(dgMangel, "colMeldeDatum", "Meldedatum", "meldedatum", 80, DataGridViewAutoSizeColumnsMode.None, False, True)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colJahr", "Jahr", "jahr", 20, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colArt", "Art", "art", 150, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleLeft)

        FMLiegenschaftsLayer.GetObjekttypenDistinct(m_ds)

        ' Combo column on the same "art" field as the text column before it, offering five fixed
        ' values. A stored value outside this list raises a grid DataError, which
        ' dgMangel_DataError swallows.
        Dim blah As New DataGridViewComboBoxColumn()
        blah.Name = "colArtCombo"
        blah.DataPropertyName = "art"
        blah.Items.Add("Behebung")
        blah.Items.Add("Feststellung")
        blah.Items.Add("Prüfung")
        blah.Items.Add("Störung")
        blah.Items.Add("Wartung")
        blah.HeaderText = "Art"
        blah.Width = 150
        dgMangel.Columns.Add(blah)

        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colBemerkung", "Bemerkung", "bemerkung", 250, 150, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
        ' Wraps long remarks inside the cell instead of cutting them off.
        dgMangel.Columns("colBemerkung").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colFirma", "Firma", "firma", 150, 150, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.dgAddDatumColumn(dgMangel, "colErinnerungsDatum", "Erinnerungsdatum", "erinnerungsdatum", 120, DataGridViewAutoSizeColumnsMode.None, False, True)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colMassnahme", "Veranlasste Maßnahme", "massnahmen", 250, 180, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.dgAddDatumColumn(dgMangel, "colBehebDatum", "Behebungsdatum", "behebungsdatum", 120, DataGridViewAutoSizeColumnsMode.None, False, True)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colkosten", "Kosten", "kosten", 20, 50, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.dgAddCheckBoxColumn(dgMangel, "colBehoben", "Erledigt", "behoben", 80, DataGridViewAutoSizeColumnsMode.None, False, True)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colBehobenVonText", "Behoben von", "BehobenVonText", 250, 150, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colEingegebenVon", "Eingegeben von", "eingegebenVon", 150, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgMangel, "colAutoid", "ID", "autoid", 10, 35, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

        ' The delete link column is only added for GroupLevel 100 or lower. The click handler
        ' checks the same limit again.
        If m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then
            ucBrandschutzbuch.dgAddDeleteColumn(dgMangel)
        End If


        If Not (PropertyService.Get("RKVView.Costumer", "") = "SelviVo") Then
            FMCommon.AddLinkColumnToDG(dgMangel, "colDok", "Dokumente", "dokumente", 100, DataGridViewAutoSizeColumnsMode.None, False, True)
        End If
        ' Link bound to "createauftrag". Clicking it creates an order for the row in
        ' dgMangel_CellContentClick.
        ucBrandschutzbuch.dgAddLinkColumn(dgMangel, "colCreateAuftrag", "Auftrag erstellen", "createauftrag", 100, DataGridViewAutoSizeColumnsMode.AllCells, True, True)

    End Sub
    ''' <summary>
    ''' Line feeds are removed only from the heading, while the combo keeps the full text. The rows
    ''' come from Dblayer by inspection, year and property. Any error is shown and the previous
    ''' table stays bound.
    ''' </summary>
    Private Sub LoadDaten()
        Try

            lbUeberschrift.Text = "Protokollauflistung   -  " & m_Inhalt.ToString.Replace(vbLf, "")
            Me.cbBemerkung.Text = m_Inhalt.ToString
            Dim dt = Dblayer.GetMangelByEigenkontrolleAndJahr(m_ds, m_EigenkontrolleID, m_jahr, m_LiegID)
            dgMangel.DataSource = dt
            m_dt = dt

        Catch ex As Exception
            LogHandler.ShowError(GetType(FMangel), "Fehler beim Laden der Mangeldaten." & vbNewLine & ex.Message, ex)
        End Try


    End Sub
    ''' <summary>
    ''' Read-only applies when write access is missing, or when it exists but GroupLevel is exactly
    ''' 200. For example, level 300 with write access leaves the grid editable and cmdAdd enabled.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            If m_SecPolicyBrandschutzbuch.AllowWrite Then
                If m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                    dgMangel.ReadOnly = True
                    cmdAdd.Enabled = False
                End If
            Else
                dgMangel.ReadOnly = True
                cmdAdd.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Berechtigung." & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Offers every distinct remark stored in the table across all inspections, sorted, so earlier
    ''' texts can be picked again.
    ''' </summary>
    Private Sub LoadCombo()
        Try
            Dim sql As String
            sql = "select distinct bemerkung from T_Brandschutzbuch_EigenkontrolleMangel order by bemerkung"

            Dim DTable As DataTable
            DTable = m_ds.RunQuery(sql)
            Me.cbBemerkung.ValueMember = "bemerkung"
            Me.cbBemerkung.DisplayMember = "bemerkung"
            Me.cbBemerkung.DataSource = DTable

        Catch ex As Exception
            LogHandler.ShowError(GetType(FMangel), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' An empty remark is rejected. Otherwise the new row gets the remark, year, inspection id and
    ''' the current time as report date, and every other field is DBNull. It stays in RowState Added
    ''' until Speichern inserts it. Only cmdSave is enabled here, not cmdAbbruch.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            If Not Me.cbBemerkung.Text = String.Empty Then
                Dim newMangel = m_dt.NewRow
                newMangel.Item("bemerkung") = Me.cbBemerkung.Text
                newMangel.Item("jahr") = m_jahr
                newMangel.Item("eigenkontrolleID") = m_EigenkontrolleID
                newMangel.Item("meldedatum") = Now
                m_dt.Rows.Add(newMangel)
                cmdSave.Enabled = True
            Else
                MsgBox("Bemerkung muss ausgefüllt werden.", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Hinzufügen. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' cmdSave.Enabled serves as the unsaved-changes flag. Answering No closes without saving.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Speichern catches its own errors; after a failed save the form stays open.
        If cmdSave.Enabled Then
            If MsgBox("Daten wurden noch nicht gespeichert." & vbNewLine & "Wollen Sie die Daten vor dem Schließen speichern?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                Speichern()
                ' Speichern disables cmdSave only after all rows are written, so a still-enabled
                ' button means the save failed.
                If cmdSave.Enabled Then Exit Sub
            End If

        End If
        Me.Close()
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub
    ''' <summary>
    ''' Saves and then closes in every case, because Speichern handles its own errors and does not
    ''' report failure.
    ''' </summary>
    Private Sub cmdAbbruch_Click(sender As Object, e As EventArgs) Handles cmdAbbruch.Click
        Speichern()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Every row is written on each save, including unchanged ones. An exception anywhere stops the
    ''' loop. Rows handled before it are already in the database, and the buttons stay enabled.
    ''' </summary>
    Private Sub Speichern()
        Try
            For Each row As DataRow In m_dt.Rows
                Dim command As InsertUpateManager
                command = New InsertUpateManager(m_ds, "T_Brandschutzbuch_EigenkontrolleMangel")
                ' These columns are written for both insert and update. Creator, year and
                ' inspection id are only set on insert.
                command.AddDataParameter("Meldedatum", row("meldedatum"))
                command.AddDataParameter("Art", row("art"))
                command.AddDataParameter("bemerkung", row("bemerkung"))
                command.AddDataParameter("kosten", row("kosten"))
                command.AddDataParameter("Behebungsdatum", row("behebungsdatum"))
                command.AddDataParameter("behoben", row("behoben"))
                command.AddDataParameter("erinnerungsdatum", row("erinnerungsdatum"))
                command.AddDataParameter("firma", row("firma"))
                command.AddDataParameter("massnahmen", row("massnahmen"))
                command.AddDataParameter("ismangel", row("ismangel"))
                command.AddDataParameter("isHinweis", row("isHinweis"))

                ' A new row that is already ticked as done gets the change user, change time and
                ' "Behoben von" text in the insert itself.
                If row.RowState = DataRowState.Added Then
                    command.AddDataParameter("eigenkontrolleID", row("eigenkontrolleid"))
                    command.AddDataParameter("jahr", row("jahr"))
                    command.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
                    command.AddDataParameter("crdat", Now())
                    If (Not IsDBNull(row("behoben"))) Then
                        If row("behoben") = True Then
                            command.AddDataParameter("chuid", DRARALIOSecurityProvider.CurrentUser.ID)
                            command.AddDataParameter("chdat", Now())
                            command.AddDataParameter("BehobenVonText", row("BehobenVonText"))
                        End If
                    End If
                    command.PerformInsert()

                    ' Must follow PerformInsert; the new id is read back as the highest autoid of
                    ' this self-inspection and user and then used for the reminders and the
                    ' document link.
                    row("autoid") = CInt(m_ds.GetValue("select max(autoid) from T_Brandschutzbuch_EigenkontrolleMangel where eigenkontrolleid=@id and cruid=@uid",
                                                       m_ds.GetNewParameter("@id", row("eigenkontrolleid")), m_ds.GetNewParameter("@uid", DRARALIOSecurityProvider.CurrentUser.ID)))

                    ' The current time is used both for the "ProtokollInfo" appointment event and
                    ' for the "Mangel" date entry of the new row.
                    Dim teminEintrag As DateTime = Now
                    Dim termin As TORTERIO.BLL.PM.Parameters.Termin = New TORTERIO.BLL.PM.Parameters.Termin(String.Empty, "Erinnerung an " & row("Bemerkung").ToString, "BrandschutzBuch", "ProtokollInfo", row("autoid"), m_LiegID, FMCommon.ToX14DateNulled(teminEintrag))
                    termin.Beschreibung = "Erinnerung an " & row("Bemerkung").ToString
                    FMTerminLayer.HandleTerminEvent(m_ds, termin, DRARALIOSecurityProvider.CurrentUser.ID)


                    FMTerminLayer.SaveDates(m_ds, "BrandschutzBuch", "Mangel", CInt(row("autoid")), m_LiegID, teminEintrag, "BrandschutzBuch", row("Bemerkung").ToString)
                    ' Asked once for each newly inserted row. The document window is keyed by the
                    ' autoid read back above.
                    If MsgBox("Wollen Sie ein Dokument hinzufügen?" & vbNewLine & "Eintrag: " & row("Bemerkung").ToString, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        LoadDokumenteFenster(row("autoid"))
                    End If

                Else
                    'alte Werte aus DB holen
                    Dim sqlQuery As String = "select behoben from T_Brandschutzbuch_EigenkontrolleMangel where autoid=" & CInt(row("autoid"))
                    ' The stored "behoben" value is read so that the change user and time are only
                    ' set when it goes from DBNull or False to True. Saving an already done row
                    ' again keeps the first change stamp. This throws if no stored row has the
                    ' autoid.
                    Dim dt As DataTable = m_ds.RunQuery(sqlQuery)

                    If Not IsDBNull(row("behoben")) Then
                        If row("behoben") = True Then
                            If IsDBNull(dt.Rows(0)("behoben")) = True OrElse dt.Rows(0)("behoben") = False Then
                                'Update von Behoben = Nothing/False zu Behoben = True
                                command.AddDataParameter("chuid", DRARALIOSecurityProvider.CurrentUser.ID)
                                command.AddDataParameter("chdat", Now())
                            End If
                            ' "Behoben von" is only written while the row is done. In the other
                            ' branches the column is left out of the update, so the stored value
                            ' stays and the user is told.
                            command.AddDataParameter("BehobenVonText", row("BehobenVonText"))
                        Else
                            'Behoben = False: kein Text in der Spalte "Behoben von" speichern
                            If Not IsDBNull(row("BehobenVonText")) Then
                                MsgBox("Die Spalte ""Behoben von"" wurde nicht gespeichert, da die Auswahlbox """ & "Erledigt" & """ nicht ausgewählt wurde", MsgBoxStyle.Information)
                            End If
                        End If
                    Else
                        'Behoben = Nothing: kein Text in der Spalte "Behoben von" speichern
                        If Not IsDBNull(row("BehobenVonText")) Then
                            MsgBox("Die Spalte ""Behoben von"" wurde nicht gespeichert, da die Auswahlbox """ & "Erledigt" & """ nicht ausgewählt wurde", MsgBoxStyle.Information)
                        End If
                    End If
                    ' Only this row is updated, matched by autoid.
                    command.AddWhereParameter("autoid", row("autoid"))
                    command.PerformUpdate()

                    ' Events are raised for both kinds the reminder block below uses,
                    ' "ProtokollEintrag" and "ProtokollMangel", each with an empty date string. If
                    ' the row has a reminder date, that block then sends the real date for one of
                    ' the two kinds.
                    Dim termin As TORTERIO.BLL.PM.Parameters.Termin = New TORTERIO.BLL.PM.Parameters.Termin(String.Empty, "Erinnerung an " & row("Bemerkung").ToString, "BrandschutzBuch", "ProtokollEintrag", row("autoid"), m_LiegID, "")
                    termin.Beschreibung = "Erinnerung an " & row("Bemerkung").ToString
                    FMTerminLayer.HandleTerminEvent(m_ds, termin, DRARALIOSecurityProvider.CurrentUser.ID)

                    termin = New TORTERIO.BLL.PM.Parameters.Termin(String.Empty, "Erinnerung an " & row("Bemerkung").ToString, "BrandschutzBuch", "ProtokollMangel", row("autoid"), m_LiegID, "")
                    termin.Beschreibung = "Erinnerung an " & row("Bemerkung").ToString
                    FMTerminLayer.HandleTerminEvent(m_ds, termin, DRARALIOSecurityProvider.CurrentUser.ID)

                    ' DBNull counts as not done. The order is closed on every save of a done row,
                    ' not only when it first becomes done.
                    If FMCommon.CheckDBNull(row("behoben"), False) = True Then
                        Call FMBrandschutz.CloseMangelAuftrag(m_ds, CInt(row("autoid")), "Brandschutzeigenkontrollmangel")


                    End If
                End If

                'Termin Erinnerung
                If Not IsDBNull(row("erinnerungsdatum")) Then
                    Dim erindat As DateTime = row("erinnerungsdatum")
                    Dim erinArt As String = ""
                    ' Only ismangel = True selects "ProtokollEintrag". False and DBNull both
                    ' select "ProtokollMangel".
                    If Not IsDBNull(row("ismangel")) Then
                        If row("ismangel") = True Then
                            erinArt = "ProtokollEintrag"
                        Else
                            erinArt = "ProtokollMangel"

                        End If
                    Else
                        erinArt = "ProtokollMangel"
                    End If

                    Dim termin As TORTERIO.BLL.PM.Parameters.Termin = New TORTERIO.BLL.PM.Parameters.Termin(String.Empty, "Erinnerung an " & row("Bemerkung").ToString, "BrandschutzBuch", erinArt, row("autoid"), m_LiegID, FMCommon.ToX14DateNulled(erindat))
                    termin.Beschreibung = "Erinnerung an " & row("Bemerkung").ToString
                    FMTerminLayer.HandleTerminEvent(m_ds, termin, DRARALIOSecurityProvider.CurrentUser.ID)


                    FMTerminLayer.SaveDates(m_ds, "BrandschutzBuch", erinArt, CInt(row("autoid")), m_LiegID, row("erinnerungsdatum"), "BrandschutzBuch", row("Bemerkung").ToString)


                End If


            Next
            ' Runs only after every row is written. Reloading gives newly inserted rows their
            ' database values and RowState Unchanged. If the form was opened with ShowDialog,
            ' setting DialogResult also closes it.
            AktivINAktivButtons(False)
            LoadDaten()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            LogHandler.ShowError(GetType(FMangel), "Fehler beim Speichern der Mangeldaten." & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any committed cell change enables saving, but only for users with write access. Errors here
    ''' are ignored.
    ''' </summary>
    Private Sub dgMangel_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgMangel.CellValueChanged
        Try
            If m_SecPolicyBrandschutzbuch.AllowWrite Then
                AktivINAktivButtons(True)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only changes how costs are displayed, with two decimals in the current culture. The stored
    ''' value is left as it is. DBNull cells stay blank.
    ''' </summary>
    Private Sub dgMangel_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgMangel.CellFormatting
        Try

            If dgMangel.Columns(e.ColumnIndex).Name = "colkosten" Then
                If Not IsDBNull(e.Value) Then
                    e.Value = FormatNumber(e.Value, 2)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empty on purpose to suppress the grid's default error dialog, for example for an "art" value
    ''' missing from the combo list or for costs that are not a number.
    ''' </summary>
    Private Sub dgMangel_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgMangel.DataError

    End Sub

    Private Sub dgMangel_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgMangel.CellContentClick
        Try
            ' Clicks on header cells have index -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim row As DataGridViewRow = dgMangel.Rows(e.RowIndex)
                If dgMangel.Columns(e.ColumnIndex).Name = "colDelete" Then

                    ' Deleting is checked against the permission again, because the column only
                    ' exists for level 100 or lower.
                    If m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then
                        If MsgBox("Wollen Sie den Mangel wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            ' The table row is taken from the bound item of the grid row, so
                            ' sorting the grid does not matter. Deleting an added row removes it
                            ' from the table, so Speichern never sees it.
                            If DirectCast(row.DataBoundItem, DataRowView).Row.RowState = DataRowState.Added Then
                                DirectCast(row.DataBoundItem, DataRowView).Row.Delete()
                            Else
                                ' Stored rows are only deleted while no document is attached
                                ' (doccnt 0). The delete runs in the database at once, and the
                                ' reload that follows drops unsaved edits in other rows.
                                If DirectCast(dgMangel.Rows(e.RowIndex).DataBoundItem, DataRowView)("doccnt") = 0 Then
                                    If Dblayer.DeleteMangelByAutoid(m_ds, dgMangel.Rows(e.RowIndex).Cells("colAutoID").Value) = True Then
                                        MsgBox("Mangel wurde gelöscht", MsgBoxStyle.Information)
                                        LoadDaten()
                                    End If
                                Else
                                    MsgBox("Mangel kann nicht gelöscht werden" & vbNewLine &
                                           "Es ist noch ein Dokument angefügt", MsgBoxStyle.Information)
                                End If
                            End If
                        End If

                    End If
                ElseIf dgMangel.Columns(e.ColumnIndex).Name = "colDok" Then
                    ' An unsaved new row has no autoid yet, so the conversion to Integer fails,
                    ' and the error is only logged. The reload refreshes the document columns but
                    ' also drops unsaved edits.
                    LoadDokumenteFenster(dgMangel.Rows(e.RowIndex).Cells("colAutoID").Value)
                    LoadDaten()
                ElseIf dgMangel.Columns(e.ColumnIndex).Name = "colCreateAuftrag" Then
                    ' Creates the order through FMBrandschutz with the row's autoid and then
                    ' clears the link text in that row.
                    Dim drv = CType(row.DataBoundItem, DataRowView)
                    Call FMBrandschutz.CreateMangelCreatedPMEvent(m_ds, drv("autoid"), "Brandschutzeigenkontrollmangel", DRARALIOSecurityProvider.CurrentUser.ID)
                    MessageBox.Show("Ein Auftrag zu diesem Mangel wird angelegt.", "Auftrag wird erstellt", MessageBoxButtons.OK)

                    drv("createauftrag") = ""
                End If
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(FMangel), "Fehler beim Auswählen eines Eintrages.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Save and Abbruch are always enabled and disabled together, except in cmdAdd, which only
    ''' enables Save.
    ''' </summary>
    Private Sub AktivINAktivButtons(Status As Boolean)
        cmdSave.Enabled = Status
        cmdAbbruch.Enabled = Status
    End Sub
    ''' <summary>
    ''' Two policies are combined: the one for this property and the general one. Writing in the
    ''' document window is allowed if either policy grants it.
    ''' </summary>
    Private Sub LoadDokumenteFenster(AutoID As Integer)
        Try
            Dim SecpolicyProjectDependend As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", m_LiegID)
            Dim SecpolicyProjectDependendFolder As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")


            Dim canAddLink As Boolean = True
            Dim canEntfernenColumn As Boolean = True

            ' Example rules: without write access or at level 200, neither adding nor removing is
            ' allowed. At level 300 with write access both are allowed. At level 600 with write
            ' access only adding is allowed.
            If m_SecPolicyBrandschutzbuch.AllowWrite = False Or m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                'Hinzufügen-Button sperren
                canAddLink = False
                'Spalte ”Entfernen” sperren
                canEntfernenColumn = False
            End If


            If m_SecPolicyBrandschutzbuch.GroupLevel >= 500 AndAlso m_SecPolicyBrandschutzbuch.AllowWrite = True Then
                'Hinzufügen-Button entsperren
                canAddLink = True
                'Spalte ”Entfernen” sperren
                canEntfernenColumn = False
            End If

            ' Documents are keyed by the property id, a hyphen and the autoid, so autoid 42 gives
            ' "<property id>-42". The settings fall back to the defaults shown when they are
            ' missing.
            Dim docwindow As New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_PluginManager, 701, 140, m_LiegID & "-" & AutoID, (SecpolicyProjectDependend.AllowWrite Or SecpolicyProjectDependendFolder.AllowWrite)) With
                {
                .DocServerPath = PropertyService.Get("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente"),
                .DocServerVerifyPath = PropertyService.Get("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify"),
                .DocServerTimeOut = PropertyService.Get("RKVView.Documents.Timeout", 120),
                .DocServerUse = PropertyService.Get("RKVView.Documents.UseDocServer", True),
                .ShowAddLink = canAddLink,
                .ShowEntfernenColumn = canEntfernenColumn,
                .DocAssignType = Documents.DocumentAssignType.DocumentSelectDialog2}
            ' Modal. Dispose is needed afterwards because closing a window opened with ShowDialog
            ' does not dispose it.
            docwindow.ShowDialog()
            docwindow.Dispose()

        Catch ex As Exception
            LogHandler.ShowError(GetType(FMangel), "Fehler beim Laden des Dokumentenfenster " & ex.Message, ex)
        End Try

    End Sub
End Class
