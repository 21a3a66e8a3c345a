' Shows the defects recorded for one inspection round in an editable grid, and writes changes to
' them back through the data source, including reminder and order events. The constructor stores
' the data source, round ID, key string and three security policies. Load then builds the columns,
' binds the data and applies write permission. Adding, deleting and resetting ES1/ES2 reach the
' database at once. Other grid edits only enable Save, and Speichern writes them later. m_result
' becomes OK once any change reaches the database, and the close button returns it as the dialog
' result.
Imports TORTERIO
Imports TORTERIO.LogHandler
Imports TORTERIO.BLL
Imports TORTERIO.XMLStructure

Public Class FRundgangMangel
    ''' <summary>
    ''' Data source passed to every lookup, query, insert, update and dialog in this form.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' The round whose defects are listed; it keys loading and inserting, and it is part of the
    ''' reminder key built in Speichern.
    ''' </summary>
    Private m_RundgangID As Integer
    ''' <summary>
    ''' Table bound to the grid. Every LoadDaten replaces it with a fresh table, so edits not yet
    ''' written by Speichern are dropped at that point.
    ''' </summary>
    Private m_dt As DataTable
    Private m_uid As Integer
    ''' <summary>
    ''' Controls adding, editing, the delete column, and adding or removing documents.
    ''' </summary>
    Private m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Controls whether the ES1/ES2 reset link columns are added.
    ''' </summary>
    Private m_SecPolicyBrandschutzbuchExtraBericht As DRARALIOSecurityPolicy
    ''' <summary>
    ''' When its AllowWrite is True, Speichern refuses to write a modified row that has no
    ''' responsible person.
    ''' </summary>
    Private m_SecPolicyVerantwortlicherPflichtfeld As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Starts as Cancel. It is set to OK after any insert, delete or successful save, so the caller
    ''' can tell whether data changed.
    ''' </summary>
    Private m_result As DialogResult = DialogResult.Cancel
    ''' <summary>
    ''' Key string: its first six characters select the property, its length picks the document ID
    ''' format, and it prefixes reminder keys.
    ''' </summary>
    Private m_RKVID As String = ""

    ''' <summary>
    ''' Shared plug-in manager handed to the document dialog.
    ''' </summary>
    Private Shared m_PlugInManager As TORTERIO.PlugInLib.PlugInManager
    ''' <summary>
    ''' Category and item-type numbers handed to the document dialog, which uses them to file defect
    ''' documents.
    ''' </summary>
    Public Const DOC_CAT As Integer = 1460
    Public Const DOC_WID_ITEM As Integer = 15
    Public Const DOC_WID_ITEM_Mangel As Integer = 16

    Public Sub New(ds As TORTERIODataSource, RundgangID As Integer, RKVID As String)
        InitializeComponent()

        'store connection and security
        m_ds = ds

        m_RundgangID = RundgangID

        'Store security policy
        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        m_SecPolicyBrandschutzbuchExtraBericht = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchExtraReports")
        m_SecPolicyVerantwortlicherPflichtfeld = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzbuchRundgangMangelPflichtfeld")

        ' The user ID is read once here and reused as the creator on insert and as chuid on every
        ' update.
        m_uid = DRARALIOSecurityProvider.CurrentUser.ID
        m_RKVID = RKVID

        ' LoadStruktur adds each column with its own data property. Without this, binding the
        ' DataTable would also add a generated column for every field.
        Me.dgMangel.AutoGenerateColumns = False
    End Sub

    Private Sub FRundgangMangel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The order matters. Columns must exist before binding. Save is disabled after binding so
        ' the form opens with nothing pending. Permissions come last because they look up
        ' colDelete by name.
        Try
            LoadStruktur()
            LoadDaten()
            cmdSave.Enabled = False
            LoadBerechtigung()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub LoadStruktur()
        Try
            ' Each helper below binds a column to a field by data property name, and the columns
            ' appear in the order they are added.
            ucBrandschutzbuch.dgAddCheckBoxColumn(Me.dgMangel, "colBehoben", "beh.", "Behoben", 45, DataGridViewAutoSizeColumnsMode.None, False, True)

            ' Lookup values for the Art combo: it shows display_name and stores value_str into the
            ' row's Art field.
            Dim dtArt As DataTable = FLookup.GetLookupWerte(m_ds,
                                          "Brandschutz",
                                          "Rundgangmangel",
                                          "Art")
            FMCommon.AddCmbBoxColumnToDG(Me.dgMangel,
                                         "colArt",
                                         "Art",
                                         "Art",
                                         100,
                                         dtArt,
                                         "display_name",
                                         "value_str",
                                         DataGridViewAutoSizeColumnsMode.None, False, True)

            Dim dtKlassifizierung As DataTable = FLookup.GetLookupWerte(m_ds,
                                          "Brandschutz",
                                          "Rundgangmangel",
                                          "Klassifizierung")
            FMCommon.AddCmbBoxColumnToDG(Me.dgMangel,
                                         "colKlassifizierung",
                                         "Klassifizierung",
                                         "Klassifizierung",
                                         120,
                                         dtKlassifizierung,
                                         "display_name",
                                         "value_str",
                                         DataGridViewAutoSizeColumnsMode.None, False, True)
            'Beschreibung
            FMCommon.AddTextboxColumnToDG(Me.dgMangel, "colBeschreibung", "Beschreibung", "beschreibung", Integer.MaxValue, 150, DataGridViewAutoSizeColumnsMode.Fill, False, True)
            ' Wrapping lets long descriptions show over several lines instead of being cut off.
            Me.dgMangel.Columns("colBeschreibung").DefaultCellStyle.WrapMode = DataGridViewTriState.True

            'Maßnahme
            FMCommon.AddTextboxColumnToDG(Me.dgMangel, "colMassnahme", "Maßnahme", "massnahme", Integer.MaxValue, 150, DataGridViewAutoSizeColumnsMode.None, False, True)
            Me.dgMangel.Columns("colMassnahme").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            'ES1
            FMCommon.AddCheckboxColumnToDG(Me.dgMangel, "colES1", "ES1", "es1", 35, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            FMCommon.AddCheckboxColumnToDG(Me.dgMangel, "colES2", "ES2", "es2", 35, DataGridViewAutoSizeColumnsMode.None, False, True, False)

            'Behebungsfrist
            FMCommon.AddDatumColumnToDG(Me.dgMangel, "colBehebungsfrist", "Behebungsfrist", "behebungsfrist", 100, DataGridViewAutoSizeColumnsMode.None, False, True)

            'Behoben Von
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgMangel, "colBehobenVon", "Behoben Von", "behobenvon", 150, 150, DataGridViewAutoSizeColumnsMode.None, False, True)
            'behoben Am
            ucBrandschutzbuch.dgAddDatumColumn(Me.dgMangel, "colBehobenAM", "behoben Am", "BehobenAM", 100, DataGridViewAutoSizeColumnsMode.None, False, True)
            'Bemerkung
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgMangel, "colBemerkung", "Bemerkung", "bemerkung", Integer.MaxValue, 150, DataGridViewAutoSizeColumnsMode.None, False, True)
            Me.dgMangel.Columns("colBemerkung").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            'Status
            FMCommon.AddTextboxColumnToDG(Me.dgMangel, "colStatus", "Status", "statustext", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, True)

            'Raum
            ucBrandschutzbuch.dgAddLinkColumn(Me.dgMangel, "colRaum", "Raum", "raum_id", 100, DataGridViewAutoSizeColumnsMode.AllCells, True, True)

            ' An empty setting gives a combo of lookup names. Any other value gives a read-only
            ' identity text column plus a picker image column, which CellContentClick handles as
            ' colPNR.
            If PropertyService.Get(Of String)("RKVView.Core.LookupPersonenAnzeige", "") = "" Then
                'Behebungsverantwortlicher
                Dim dtBehebungsverantwortlicher = FMCommon.GetLookup(m_ds, "Brandschutz", "Rundgangmangel", "Behebungsverantwortlicher")
                ' Adds a placeholder entry labeled Bitte wählen to the lookup table before the
                ' combo column is built.
                Call FMCommon.InsertLeerzeileToDatatable(dtBehebungsverantwortlicher, "value_str", "display_name", "Bitte wählen")
                ' Bound to Behebungsverantwortlicher, the field that Speichern checks and writes.
                FMCommon.AddCmbBoxColumnToDG(Me.dgMangel, "colVerantwortlicher", "Behebungs- verantwortliche", "Behebungsverantwortlicher", 100, dtBehebungsverantwortlicher, "Display_name", "value_str", DataGridViewAutoSizeColumnsMode.None, False, True)

            Else
                ' Read-only: its text changes only when the person picker in CellContentClick
                ' writes the chosen names into the cell.
                FMCommon.AddTextboxColumnToDG(Me.dgMangel, "colVerantwortlicherIdent", "Behebungsverantwortlicher", "BehebungsverantwortlicherIdent", 150, 150, DataGridViewAutoSizeColumnsMode.None, True, True)
                FMCommon.AddImageColumnToDG(Me.dgMangel, "colPNR", My.Resources.PersonSelect, 30)
            End If

            'ID
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgMangel, "colAutoID", "ID", "autoid", 10, 35, DataGridViewAutoSizeColumnsMode.None, True, True)
            ' The Dokumente and Auftrag erstellen links are handled in CellContentClick.
            ' CellFormatting overwrites the Dokumente link text.
            ucBrandschutzbuch.dgAddLinkColumn(Me.dgMangel, "colDokumente", "Dokumente", "dokumenteupload", 100, DataGridViewAutoSizeColumnsMode.AllCells, True, True)
            ucBrandschutzbuch.dgAddLinkColumn(Me.dgMangel, "colCreateAuftrag", "Auftrag erstellen", "createauftrag", 100, DataGridViewAutoSizeColumnsMode.AllCells, True, True)

            ' The delete column is added only at group level 100 or lower. LoadBerechtigung may
            ' hide it again.
            If m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then
                ucBrandschutzbuch.dgAddDeleteColumn(dgMangel)
            End If
            If m_SecPolicyBrandschutzbuchExtraBericht.GroupLevel <= 900 Then
                ' The header text is empty, so the tooltip is the only label telling the two reset
                ' columns apart.
                ucBrandschutzbuch.dgAddLinkColumn(dgMangel, "colDelES1", "", "delEs1", 80, DataGridViewAutoSizeColumnsMode.None, False, True)
                Me.dgMangel.Columns("colDelES1").ToolTipText = "löschen ES1"
                'ES2 löschen
                ucBrandschutzbuch.dgAddLinkColumn(dgMangel, "colDelES2", "", "delEs2", 80, DataGridViewAutoSizeColumnsMode.None, False, True)
                Me.dgMangel.Columns("colDelES2").ToolTipText = "löschen ES2"
            End If


        Catch ex As Exception
            LogError(GetType(FRundgangMangel), "Fehler beim Laden des Formulars", ex)
        End Try

    End Sub
    Private Sub LoadDaten()
        Try

            ' Rebinding is what shows inserts, deletes and document changes made elsewhere, since
            ' those bypass m_dt.
            Me.m_dt = Dblayer.GetRundgangmangelByID(m_ds, Me.m_RundgangID, m_RKVID)
            Me.dgMangel.DataSource = m_dt

        Catch ex As Exception
            LogError(GetType(FRundgangMangel), "Fehler beim Laden der Daten", ex)
        End Try

    End Sub
    Private Sub LoadBerechtigung()
        Try
            ' Without write permission the grid is read-only, adding is off and the delete column
            ' is hidden.
            If Not m_SecPolicyBrandschutzbuch.AllowWrite Then
                cmdAdd.Enabled = False
                dgMangel.ReadOnly = True
                dgMangel.Columns("colDelete").Visible = False
            End If
        Catch ex As Exception
            LogError(GetType(FRundgangMangel), "Fehler beim Laden der Berechtigung", ex)
        End Try
    End Sub

    Private Sub AssignRaum(mangelRow As DataGridViewRow)
        ' DataBoundItem is a DataRowView typed as Object, so row.Row below is resolved at run
        ' time.
        Dim row = mangelRow.DataBoundItem

        ' The current room, or an empty string for null, is passed as the preselection. The
        ' selector is shown non-modally, so this method returns before any choice is made.
        Dim objectForm = New StandortSelector(m_ds, If(IsDBNull(row.Row("raum_id")), "", row.Row("raum_id")), False)
        objectForm.Show()
        AddHandler objectForm.Closed, Sub(s, ea)
                                          ' Only take over the selected data if the user has conciously chosen them.
                                          If objectForm.NonModualDialogResult Then
                                              Dim selection = objectForm.ToString()
                                              ' An empty selection is stored as DBNull. Writing to
                                              ' the DataRow marks it Modified, so the next
                                              ' Speichern writes Raum_ID.
                                              row.Row("raum_id") = If(String.IsNullOrEmpty(selection), DBNull.Value, CType(selection, Object))
                                          End If
                                      End Sub

    End Sub


    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Try
            'Wenn Recordchange nicht gesichert
            If Me.cmdSave.Enabled Then
                If MsgBox("Daten wurden noch nicht gesichert" & vbNewLine & "Wollen Sie die Daten vor dem Schließen speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Call Speichern()
                    ' Speichern leaves Save enabled when any row failed the responsible-person
                    ' check or an error was logged. In that case the dialog stays open so the user
                    ' can fix the rows.
                    If Me.cmdSave.Enabled Then Exit Sub
                    m_result = DialogResult.OK
                    Me.DialogResult = m_result
                    Me.Close()

                Else
                    ' Declining still returns m_result, which may already be OK from earlier
                    ' inserts, deletes or saves.
                    Me.DialogResult = m_result
                    Me.Close()
                End If
            Else
                Me.DialogResult = m_result
                Me.Close()
            End If

        Catch ex As Exception
            LogError(GetType(FRundgangMangel), "Fehler beim Schließen", ex)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' The new defect gets the typed description, this round and the current user. The
            ' table is reloaded and the text box cleared whether or not the insert succeeded.
            If Dblayer.InsertMangelRundgang(m_ds, Me.tbBeschreibung.Text, Me.m_RundgangID, Me.m_uid) Then
                ' Reads the highest autoid in the defect table after the insert.
                Dim ID As Integer = CInt(m_ds.GetValue("select max(autoid) from T_Brandschutzbuch_RundgangMangel"))
                m_result = DialogResult.OK

            End If
            ' The reload replaces m_dt, so pending edits in other rows are discarded even though
            ' Save stays enabled.
            LoadDaten()
            tbBeschreibung.Text = ""
        Catch ex As Exception
            LogError(GetType(FRundgangMangel), "Fehler beim Hinzufügen", ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Call Speichern()
    End Sub
    ''' <summary>
    ''' Only Modified rows are written, because adds and deletes go straight to the database. Each
    ''' written row is accepted, so a second save in the same dialog writes only rows changed since.
    ''' </summary>
    Private Sub Speichern()
        Try

            ' Stays True only if no modified row was rejected. Only then is Save disabled, success
            ' reported and m_result set to OK.
            Dim check As Boolean = True
            ' Only Modified rows are handled. A freshly loaded table holds Unchanged rows, so rows
            ' are picked up only through edits, ES clicks, room or person picks.
            For Each row As DataRow In m_dt.Rows
                Select Case row.RowState
                    Case DataRowState.Modified
                        ' AndAlso binds tighter than OrElse, so this reads as: rule on and PNR
                        ' set, or rule on and name set, or rule off. Example: rule on and both
                        ' fields empty means the row is rejected and stays Modified for the next
                        ' try.
                        If m_SecPolicyVerantwortlicherPflichtfeld.AllowWrite = True AndAlso row("BehebungsverantwortlicherPNR").ToString() <> String.Empty OrElse
                            m_SecPolicyVerantwortlicherPflichtfeld.AllowWrite = True AndAlso row("Behebungsverantwortlicher").ToString() <> String.Empty OrElse
                            m_SecPolicyVerantwortlicherPflichtfeld.AllowWrite = False Then
                            ' Builds a single-row update on the defect table, keyed by autoid
                            ' further down.
                            Dim update As New InsertUpateManager(m_ds, "T_Brandschutzbuch_RundgangMangel")
                            update.AddDataParameter("beschreibung", row("Beschreibung").ToString())
                            update.AddDataParameter("massnahme", row("massnahme").ToString())
                            update.AddDataParameter("bemerkung", row("bemerkung").ToString())
                            update.AddDataParameter("behobenvon", row("behobenvon").ToString())
                            ' Null dates are passed explicitly as DBNull so the columns are
                            ' cleared rather than given a value.
                            If IsDBNull(row("behobenam")) Then
                                update.AddDataParameter("behobenAm", DBNull.Value)
                            Else
                                update.AddDataParameter("behobenAm", row("behobenam"))
                            End If
                            If IsDBNull(row("behebungsfrist")) Then
                                update.AddDataParameter("behebungsfrist", DBNull.Value)
                            Else
                                update.AddDataParameter("behebungsfrist", row("behebungsfrist"))
                            End If
                            update.AddDataParameter("ES1", row("ES1"))
                            update.AddDataParameter("ES2", row("ES2"))
                            update.AddDataParameter("behoben", row("behoben"))
                            update.AddDataParameter("art", row("art"))
                            update.AddDataParameter("klassifizierung", row("klassifizierung"))

                            update.AddDataParameter("Behebungsverantwortlicher", row("Behebungsverantwortlicher").ToString())
                            update.AddDataParameter("BehebungsverantwortlicherPNR", row("BehebungsverantwortlicherPNR").ToString())

                            update.AddDataParameter("chuid", m_uid)
                            ' The change date is the local client time at the moment of saving.
                            update.AddDataParameter("chdat", Now)
                            update.AddDataParameter("Raum_ID", row("raum_id"))

                            update.AddWhereParameter("autoid", row("autoid"))
                            update.PerformUpdate()

                            ' A null behoben counts as not fixed. Fixed defects get their related
                            ' order closed after the update.
                            If FMCommon.CheckDBNull(Of Boolean)(row("behoben"), False) Then
                                Call FMBrandschutz.CloseMangelAuftrag(m_ds, CInt(row("autoid")), "Brandschutzrundgangmangel")
                            End If
                            ' Reads as (deadline and responsible both set) or fixed. Example:
                            ' deadline set, no responsible person and not fixed means no reminder
                            ' is sent.
                            If Not IsDBNull(row("behebungsfrist")) AndAlso Not IsDBNull(row("Behebungsverantwortlicher")) OrElse
                                    (Not IsDBNull(row("behoben")) AndAlso CBool(row("behoben"))) Then
                                ' PM Integration

                                Dim ID As Integer = CInt(row("autoid"))
                                Dim Beschreibung As String
                                ' Uses the first six characters of the key. A shorter key throws
                                ' here, which ends the whole save, while rows already written stay
                                ' accepted.
                                Dim dtLiegenschaft As DataTable = FMLiegenschaftsLayer.GetLiegDatenByLIEGID(m_ds, m_RKVID.Substring(0, 6))

                                Dim dtRundgang As DataTable = Dblayer.GetRundgangdatenByID(m_ds, m_RundgangID)

                                Dim Behebungsfrist = ""
                                If Not IsDBNull(row("behebungsfrist")) Then
                                    ' The deadline is converted to the string form expected by the
                                    ' Termin. FromX14Date reverses it below.
                                    Behebungsfrist = FMCommon.ToX14Date(CDate(row("behebungsfrist")))
                                End If

                                ' A fixed defect blanks the deadline, so the Termin carries no
                                ' date and SaveDates is skipped.
                                If Not IsDBNull(row("behoben")) AndAlso CBool(row("behoben")) Then
                                    Behebungsfrist = ""
                                End If
                                ' The reminder key is the key string, a dash and the round ID. For
                                ' example, round 7 gives "<key>-7". The defect's autoid identifies
                                ' the item.
                                Dim Termin As New PM.Parameters.Termin(String.Empty, _
                                                             "Rundgangmangel", _
                                                             "Brandschutzbuch", _
                                                             "Rundgang", _
                                                             ID, _
                                                             m_RKVID & "-" & m_RundgangID, _
                                                             Behebungsfrist)
                                Beschreibung = "Erinnerung an die Behebungsfrist /Rundgangmangel" & vbNewLine
                                ' Assumes both lookups returned at least one row. An empty result
                                ' throws and ends the save.
                                Beschreibung &= "Liegenschaft: " & dtLiegenschaft.Rows(0).Item("wirtschaftskoerper") & vbNewLine
                                Beschreibung &= "Rundgang: " & vbNewLine
                                Beschreibung &= vbTab & vbTab & "Beschreibung : " & dtRundgang.Rows(0).Item("beschreibung").ToString() & vbNewLine
                                Beschreibung &= vbTab & vbTab & "Art          : " & dtRundgang.Rows(0).Item("art").ToString() & vbNewLine
                                Beschreibung &= vbTab & vbTab & "Kommentar" & vbTab & vbTab & " : " & dtRundgang.Rows(0).Item("Kommentar").ToString() & vbNewLine
                                Beschreibung &= vbTab & vbTab & "Jahr" & vbTab & "  " & vbTab & vbTab & " : " & dtRundgang.Rows(0).Item("Jahr").ToString() & vbNewLine
                                Termin.Beschreibung = Beschreibung
                                If Not IsDBNull(row("Behebungsverantwortlicher")) Then
                                    ' The Behebungsverantwortlicher value is passed to
                                    ' GetEmailFromPNR as the person number whose e-mail address
                                    ' receives the reminder.
                                    Termin.Email1 = FMCommon.GetEmailFromPNR(m_ds, row("Behebungsverantwortlicher").ToString(), False, "")
                                End If

                                ' This call takes the plug-in manager's current user, while the
                                ' update above uses m_uid.
                                FMTerminLayer.HandleTerminEvent(m_ds, Termin, TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider.CurrentUser.ID)
                                If Behebungsfrist <> String.Empty Then
                                    ' PM-Event und Termin für die Behebungsfrist
                                    Call FMTerminLayer.SaveDates(m_ds, "Brandschutzbuch", "Rundgang", ID, m_RKVID & "-" & m_RundgangID, FMCommon.FromX14Date(Behebungsfrist), "Rundgangmangel", Beschreibung)

                                End If


                            End If
                            ' Marks the row Unchanged so it is not written again unless edited
                            ' later.
                            row.AcceptChanges()
                        Else
                            ' The rejected row keeps its Modified state and is retried on the next
                            ' save.
                            MsgBox("Die Daten wurden nicht gespeichert (" & row("Beschreibung").ToString() & ")." & vbNewLine & "Es ist kein Behebungsverantwortlicher ausgefüllt" _
                                   , MsgBoxStyle.Information)
                            check = False
                        End If
                End Select
            Next row

            If check Then
                ' Disabling Save is what lets cmdClose_Click close the dialog after a successful
                ' save.
                Call ButtonEINAusblenden(False)
                MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
                m_result = DialogResult.OK
            End If

        Catch ex As Exception
            LogError(GetType(FRundgangMangel), "Fehler beim Speichern der Daten", ex)
        End Try
    End Sub

    Private Sub dgMangel_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgMangel.CellContentClick
        Try
            ' Clicks on header cells have a negative index and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim row = Me.dgMangel.Rows(e.RowIndex)

                If Me.dgMangel.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie den Datensatz wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' Deletion hits the database at once, and the reload drops any unsaved
                        ' edits in the grid.
                        If Dblayer.DeleteMangelRundgangByID(m_ds, CInt(row.Cells("colAutoiD").Value)) = True Then
                            m_result = DialogResult.OK
                            Call LoadDaten()
                        End If
                    End If


                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colES1" Then
                    Dim dv As DataRowView = row.DataBoundItem
                    ' The extension applies only once: classification and deadline must be set and
                    ' ES1 still null. For example, leicht moves a deadline 10 days away to 40 days
                    ' away, and schwer moves it to 70 days away.
                    If Not IsDBNull(dv("klassifizierung")) AndAlso Not IsDBNull(dv("behebungsfrist")) AndAlso IsDBNull(dv("ES1")) Then
                        Dim frist As DateTime = dv("behebungsfrist")
                        ' Any other classification leaves the deadline unchanged, but ES1 is still
                        ' set.
                        If dv("klassifizierung") = "leicht" Then
                            dv("behebungsfrist") = frist.AddDays(30)
                        ElseIf dv("klassifizierung") = "schwer" Then
                            dv("behebungsfrist") = frist.AddDays(60)
                        End If
                        ' Locks the checkbox so the extension cannot be repeated. CellFormatting
                        ' restores the lock for True cells after every reload.
                        Me.dgMangel.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True
                        ' Writing through the DataRowView marks the row Modified so Speichern
                        ' includes it.
                        dv("ES1") = True
                        cmdSave.Enabled = True
                        dgMangel.Refresh()
                    End If

                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colES2" Then
                    Dim dv As DataRowView = row.DataBoundItem
                    ' ES2 adds 30 days whatever the classification, under the same once-only
                    ' condition.
                    If Not IsDBNull(dv("klassifizierung")) AndAlso Not IsDBNull(dv("behebungsfrist")) AndAlso IsDBNull(dv("ES2")) Then
                        Dim frist As DateTime = dv("behebungsfrist")
                        dv("behebungsfrist") = frist.AddDays(30)
                        Me.dgMangel.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True
                        cmdSave.Enabled = True
                        dv("ES2") = True
                        dgMangel.Refresh()
                    End If

                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colDelES1" Then
                    If MsgBox("Wollen Sie ES1 wirklich zurücksetzen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Dim dv As DataRowView = row.DataBoundItem
                        ' The reset clears ES1 in the grid and in the database at once. The field
                        ' is then null, so the ES1 extension can be applied again.
                        dv("ES1") = DBNull.Value
                        dgMangel.Refresh()
                        Dim sqlstr As String = "update T_Brandschutzbuch_RundgangMangel set es1 = NULL where autoid = " & CInt(dv("autoid"))
                        m_ds.ExcecuteNonQuery(sqlstr)
                    End If

                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colDelES2" Then
                    If MsgBox("Wollen Sie ES2 wirklich zurücksetzen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Dim dv As DataRowView = row.DataBoundItem
                        ' Same as the ES1 reset: grid and database are cleared at once, which
                        ' re-arms the ES2 extension.
                        dv("ES2") = DBNull.Value
                        dgMangel.Refresh()
                        Dim sqlstr As String = "update T_Brandschutzbuch_RundgangMangel set es2 = NULL where autoid = " & CInt(dv("autoid"))
                        m_ds.ExcecuteNonQuery(sqlstr)
                    End If

                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colPNR" Then

                    Dim dv As DataRowView = row.DataBoundItem()
                    ' The picker opens with the row's current person numbers preselected.
                    Dim f As New FPersauswahl(m_ds, dv("BehebungsverantwortlicherPNR").ToString(), 10, FPersauswahl.ExternalActions.AllMitarbeiter)
                    f.ShowVirtuellePersonen = False
                    f.StartPosition = FormStartPosition.CenterParent
                    If f.ShowDialog() = DialogResult.OK Then
                        ' Only the PNR field and the visible identity text are updated. Speichern
                        ' writes the PNR, and the written value marks the row Modified.
                        dv("BehebungsverantwortlicherPNR") = f.PNRs
                        row.Cells("colVerantwortlicherIdent").Value = f.Names
                    End If
                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colRaum" Then

                    Dim dv As DataRowView = CType(row.DataBoundItem(), DataRowView)

                    ' AssignRaum returns as soon as the selector is shown, so Save is enabled
                    ' before any room is chosen.
                    AssignRaum(row)
                    cmdSave.Enabled = True

                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colCreateAuftrag" Then
                    Dim dv As DataRowView = row.DataBoundItem()

                    ' Raises the order-created event for this defect with the current user.
                    Call FMBrandschutz.CreateMangelCreatedPMEvent(m_ds, CInt(dv("autoid")), "Brandschutzrundgangmangel", DRARALIOSecurityProvider.CurrentUser.ID)

                    System.Windows.Forms.MessageBox.Show("Ein Auftrag zu diesem Mangel wird angelegt.", _
                                                         "Auftrag wird erstellt", _
                                                         MessageBoxButtons.OK)
                    ' Blanking the bound field removes the link text so the order is not requested
                    ' twice from this view.
                    dv("createauftrag") = ""

                ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colDokumente" Then
                    Dim dv As DataRowView = CType(row.DataBoundItem(), DataRowView)

                    Dim id As String = ""
                    ' A key of length 10 gives "key-42" for autoid 42. Any other length gives
                    ' "key-000-42".
                    If Me.m_RKVID.Length = 10 Then
                        id = m_RKVID & "-" & row.Cells("colAutoID").Value

                    Else
                        id = m_RKVID & "-000-" & row.Cells("colAutoID").Value
                    End If
                    Dim sec As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
                    ' The dialog's write flag comes from a fresh policy lookup, while the add and
                    ' remove controls follow the stored policy below.
                    Dim fdocs As TORTERIO.BLL.DRARALIO.FDoc = New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_PlugInManager, DOC_CAT, DOC_WID_ITEM_Mangel, id, sec.AllowWrite)
                    fdocs.DocServerPath = DocServerLib.DocServer.SettingDocServerPath
                    fdocs.DocServerVerifyPath = DocServerLib.DocServer.SettingDocServerVerifyPath
                    fdocs.DocServerTimeOut = DocServerLib.DocServer.SettingDocServerTimeOut
                    fdocs.DocServerUse = DocServerLib.DocServer.SettingUseDocServer
                    fdocs.DocAssignType = TORTERIO.BLL.Documents.DocumentAssignType.Document
                    ' Adding and removing documents needs group level 500 or lower and write
                    ' permission.
                    If m_SecPolicyBrandschutzbuch.GroupLevel <= 500 AndAlso m_SecPolicyBrandschutzbuch.AllowWrite Then
                        fdocs.ShowAddLink = True
                        fdocs.ShowEntfernenColumn = True
                    Else
                        fdocs.ShowAddLink = False
                        fdocs.ShowEntfernenColumn = False
                    End If


                    fdocs.ShowDialog()
                    fdocs.Dispose()
                    fdocs = Nothing

                    ' Reloads after the modal dialog closes, which also drops unsaved grid edits.
                    Call LoadDaten()
                End If
            End If
        Catch ex As Exception
            LogError(GetType(FRundgangMangel), "Fehler beim", ex)
        End Try
    End Sub

    Private Sub dgMangel_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgMangel.CellValueChanged
        ' Any committed cell change counts as an unsaved edit.
        Call ButtonEINAusblenden(True)

    End Sub

    Private Sub dgMangel_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgMangel.CellClick
        If e.ColumnIndex < 0 Then Exit Sub

        ' behoben angeklickt
        If Me.dgMangel.Columns(e.ColumnIndex).Name = "colBehoben" Then
            cmdSave.Enabled = True
        End If
    End Sub


    Private Sub dgMangel_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgMangel.CellFormatting
        Try

            If Me.dgMangel.Columns(e.ColumnIndex).Name = "colES1" OrElse Me.dgMangel.Columns(e.ColumnIndex).Name = "colES2" Then
                ' Formatting runs on every repaint, so ES cells that are already True become
                ' read-only again after each reload.
                If Not IsDBNull(Me.dgMangel.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) AndAlso
                        Me.dgMangel.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                    Me.dgMangel.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True
                End If
            ElseIf Me.dgMangel.Columns(e.ColumnIndex).Name = "colRaum" Then
                ' Empty rooms show a prompt text, which becomes the clickable link that opens the
                ' selector.
                If IsDBNull(e.Value) OrElse String.IsNullOrEmpty(e.Value) Then
                    e.Value = "Raum zuweisen"
                End If
            End If
            If Me.dgMangel.Columns(e.ColumnIndex).Name = "colDokumente" Then
                ' The query holds no document value for the link, so it shows the link text alone.
                e.Value = "Dokumente hinzufügen"
            End If

        Catch ex As Exception
            ShowError(GetType(FRundgangMangel), _
                     "Fehler bei der Zellenformatierung " & vbCrLf & ex.Message, _
                     ex)
        End Try

    End Sub

    Private Sub ButtonEINAusblenden(ByVal aktiv As Boolean)
        ' The only place that enables or disables Save by flag. The enabled state doubles as the
        ' unsaved-changes marker.
        cmdSave.Enabled = aktiv
    End Sub

    Private Sub dgMangel_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgMangel.DataError
        ' Handling this event suppresses the grid's default error dialog, for example when a
        ' stored combo value is missing from its lookup list.
        e.Cancel = True
    End Sub

End Class
