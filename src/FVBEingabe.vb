' A Windows Forms dialog for maintaining the person list and the per-event detail tabs of one
' event date, identified by m_DatumRefID. On load it shows the date, fills the template combo,
' builds the grid columns, binds the persons, and then builds one tab per stored event. LoadDaten
' always ends in LoadBerechtigung, which locks or unlocks the controls from the date row's
' quittiert and abgezeichnet flags and from three security policies. Every change (add, delete,
' template copy, acknowledgement) writes to the database at once and then reloads, while Speichern
' writes back only grid rows the user has edited.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.XMLStructure

Imports Secure.Interface
Imports DRARALIOSecure
Imports TORTERIO.BLL.Persons


''' <summary>
''' The shared istGesperrt flag is set here whenever the lock state is evaluated or changed, so it
''' holds the state of the form instance that set it last.
''' </summary>
Public Class FVBEingabe
    ''' <summary>
    ''' Data source used for every query and update on this form, and passed on to each detail
    ''' control.
    ''' </summary>
    Dim m_ds As TORTERIODataSource
    ''' <summary>
    ''' Person table bound to dgPersonen; LoadDaten replaces it each time, so any grid edits not yet
    ''' saved are discarded by every reload.
    ''' </summary>
    Dim m_dt As DataTable
    Dim m_Jahr As String = "" 'übergebenes Jahr
    Dim m_RKVID As String = "" 'aktuelle RKV
    ''' <summary>
    ''' Key of the event date; it selects the date row, the person rows and the event rows for the
    ''' tabs.
    ''' </summary>
    Dim m_DatumRefID As Integer
    ''' <summary>
    ''' Semicolon-joined personal numbers: LoadDaten rebuilds it from the grid rows (pnr 12 and 34
    ''' give "12;34;"), and AddPNR_Click overwrites it with the selector result.
    ''' </summary>
    Dim m_SelPNR As String = ""
    ''' <summary>
    ''' Handed unchanged to every ucVeranstaltungsbuchDetail the form creates.
    ''' </summary>
    Dim m_Pluginmanager As PlugInLib.PlugInManager

    'Sicherheitsebenen
    Dim m_secPolicy As DRARALIOSecurityPolicy 'ggf. vom Benutzer geerbte Rechte
    ''' <summary>
    ''' Policy inherited for the event book: a GroupLevel above 1000 makes the form read-only, and
    ''' exactly 500 only blocks the acknowledgement checkbox.
    ''' </summary>
    Dim m_SecPolVB As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Supervisor policy: on an acknowledged date, a GroupLevel of 500 or below enables the
    ''' sign-off checkbox.
    ''' </summary>
    Dim m_SecPolVBVorgesetzter As DRARALIOSecurityPolicy

    Public Event EventIsGesperrt(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Shared across all instances of the form, so it does not belong to one date.
    ''' </summary>
    Public Shared istGesperrt As Boolean = False

    ''' <summary>
    ''' Both named policies are fetched once here, so rights changes during the form's lifetime are
    ''' not picked up.
    ''' </summary>
    Public Sub New(ByVal ds As TORTERIODataSource, ByVal jahr As String, ByVal RKVID As String, ByVal DatumRefID As Integer, ByVal pluginManager As PlugInLib.PlugInManager, ByVal SecPol As DRARALIOSecurityPolicy)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Me.m_ds = ds
        m_Jahr = jahr
        m_RKVID = RKVID
        m_DatumRefID = DatumRefID
        m_Pluginmanager = pluginManager
        m_secPolicy = SecPol
        m_SecPolVB = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchVeranstaltungsbuch")
        m_SecPolVBVorgesetzter = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchVeranstaltungsbuchVorgesetzter")
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        dgPersonen.AutoGenerateColumns = False
    End Sub
    ''' <summary>
    ''' Runs the load steps in a fixed order inside one Try, so a failure in an early step skips all
    ''' later ones.
    ''' </summary>
    Private Sub fVBEingabe_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim tmpDate As Date
            Dim tmpDt As DataTable = Dblayer.GetVeranstaltungsdatum(m_ds, m_DatumRefID)
            ' If no date row exists, the heading keeps its designer text.
            If tmpDt.Rows.Count > 0 Then
                tmpDate = CDate(tmpDt.Rows(0)("datum"))
                lbUeberschrift.Text = "Datum: " & tmpDate.ToString("dd.MM.yyyy")
            End If

            'Vorlagen laden    
            LoadComboVorlagen()

            'Senstivität des Formulars setzen - Anhand der RKVID
            LoadStruktur()
            LoadDaten()
            LoadTabPages()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Because AutoGenerateColumns is off, only these columns appear; each is bound to the named
    ''' table field, and the two Von/Bis pairs deliberately share header text.
    ''' </summary>
    Private Sub LoadStruktur()
        Try
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgPersonen, "colAutoID", "ID", "autoid", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, False)
            FMCommon.AddTextboxColumnToDG(dgPersonen, "colVon", "Von", "Von", 50, 80, DataGridViewAutoSizeColumnsMode.None, False, True)
            FMCommon.AddTextboxColumnToDG(dgPersonen, "colBis", "Bis", "Bis", 50, 80, DataGridViewAutoSizeColumnsMode.None, False, True)
            FMCommon.AddTextboxColumnToDG(dgPersonen, "colVon2", "Von", "Von2", 50, 80, DataGridViewAutoSizeColumnsMode.None, False, True)
            FMCommon.AddTextboxColumnToDG(dgPersonen, "colBis2", "Bis", "Bis2", 50, 80, DataGridViewAutoSizeColumnsMode.None, False, True)

            FMCommon.AddCheckboxColumnToDG(dgPersonen, "colUrlaub", "U", "urlaub", 25, DataGridViewAutoSizeColumnsMode.None, False, True)
            FMCommon.AddTextboxColumnToDG(dgPersonen, "colUrlaubText", "", "urlaubText", 100, 80, DataGridViewAutoSizeColumnsMode.None, False, True)
            FMCommon.AddCheckboxColumnToDG(dgPersonen, "colKrank", "K", "krank", 25, DataGridViewAutoSizeColumnsMode.None, False, True)
            FMCommon.AddTextboxColumnToDG(dgPersonen, "colKrankText", "", "KrankText", 100, 80, DataGridViewAutoSizeColumnsMode.None, False, True)

            ' The person column is the only one set to fill the remaining width.
            FMCommon.AddTextboxColumnToDG(dgPersonen, "colIdent", "Person", "ident", 10, 150, DataGridViewAutoSizeColumnsMode.Fill, True, True)
            'Löschbutton
            FMCommon.AddDeleteColumnToDG(dgPersonen)

        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds before LoadBerechtigung runs, because that method sets ReadOnly and the colDelete
    ''' visibility on the bound grid.
    ''' </summary>
    Private Sub LoadDaten()
        Try
            'Main-Tabelle laden
            m_dt = Dblayer.GetVBPersonen(m_ds, m_DatumRefID)
            dgPersonen.DataSource = m_dt
            ' Reset first because the loop only appends.
            m_SelPNR = ""
            For Each row As DataRow In m_dt.Rows
                m_SelPNR &= row("pnr").ToString & ";"
            Next
            LoadBerechtigung()

        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every event tab from the database: each row of the events table for this date
    ''' becomes a page whose Tag holds that row and whose detail control opens in Edit mode with the
    ''' row's autoid.
    ''' </summary>
    Private Sub LoadTabPages()
        Try
            For Each tbp As TabPage In TabControl1.TabPages
                TabControl1.TabPages.Remove(tbp)
                tbp.Dispose()
            Next

            Dim sqlTxt As String = "select * from T_Brandschutzbuch_VB_Abnahmen where datumrefid=" & m_DatumRefID
            Dim dt As DataTable = m_ds.RunQuery(sqlTxt)
            For Each row As DataRow In dt.Rows
                Dim tbPage As New TabPage
                tbPage.Text = row("Beschreibung").ToString
                tbPage.Tag = row
                'Karteireiter dynamisch erzeugen
                Dim veranstaltungsbuchDetail As New ucVeranstaltungsbuchDetail(m_ds, row("Beschreibung").ToString, m_DatumRefID, EnumMode.Edit, CInt(row("autoid")), m_Pluginmanager, m_RKVID, m_secPolicy)
                veranstaltungsbuchDetail.Dock = DockStyle.Fill
                tbPage.Controls.Add(veranstaltungsbuchDetail)
                ' When a detail control reports a text change, all tabs are rebuilt from the
                ' database, which also disposes the control that raised the event.
                AddHandler veranstaltungsbuchDetail.UpdateTabPageText, Sub(tSender As Object, tArgs As EventArgs)
                                                                           LoadTabPages()
                                                                       End Sub

                TabControl1.TabPages.Add(tbPage)
            Next
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Laden der Daten(Karteireiter) " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the lock rules in layers: the acknowledgement state first, then the supervisor
    ''' policy, then the write permission, then the event-book group level; after the first branch,
    ''' only the supervisor check enables anything (the sign-off box).
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            ' Disabled by default; only the supervisor branch below turns it back on.
            chkAbgezeichnet.Enabled = False

            'Wenn quittiert, nur "Quittierung entfernen" freigeben
            RemoveHandler chkQuittierung.CheckedChanged, AddressOf chkQuittierung_CheckedChanged
            ' The handlers are detached while Checked is set in code, so these assignments do not
            ' write to the database or reload again; removing before re-adding at the end also
            ' keeps repeated calls from attaching a handler twice.
            RemoveHandler chkAbgezeichnet.CheckedChanged, AddressOf chkAbgezeichnet_CheckedChanged
            Dim tmp As DataTable = Dblayer.GetVeranstaltungsdatum(m_ds, m_DatumRefID)
            If tmp.Rows.Count > 0 Then
                Dim item As DataRow = tmp.Rows(0)
                ' A NULL flag counts as not acknowledged, which unlocks all editing controls.
                If IsDBNull(item("quittiert")) OrElse item("Quittiert") = False Then
                    chkQuittierung.Checked = False
                    FVBEingabe.istGesperrt = False
                    AddPNR.Enabled = True
                    cmdSave.Enabled = True
                    cmdAddVeranstaltung.Enabled = True
                    tbVeranstaltung.Enabled = True
                    dgPersonen.ReadOnly = False
                    dgPersonen.Columns("colDelete").Visible = True
                    lbQuittiert.Text = ""
                    cmbVorlage.Enabled = True
                    cmdUebernahme.Enabled = True
                Else
                    AddPNR.Enabled = False
                    cmdSave.Enabled = False
                    cmdAddVeranstaltung.Enabled = False
                    tbVeranstaltung.Enabled = False
                    dgPersonen.ReadOnly = True
                    dgPersonen.Columns("colDelete").Visible = False
                    chkQuittierung.Checked = True
                    lbQuittiert.Text = item("name").ToString
                    'Abzeichnung
                    If Not IsDBNull(item("abgezeichnet")) AndAlso item("abgezeichnet") = True Then
                        chkAbgezeichnet.Checked = True
                        lbabgezeichnet.Text = item("AbgezeichnetIdent").ToString
                    Else
                        chkAbgezeichnet.Checked = False
                        lbabgezeichnet.Text = ""
                    End If

                    FVBEingabe.istGesperrt = True

                    cmbVorlage.Enabled = False
                    cmdUebernahme.Enabled = False

                    ' For example, a supervisor level of 500 enables signing off while 501 does
                    ' not; the other controls stay locked either way.
                    If m_SecPolVBVorgesetzter.GroupLevel <= 500 Then
                        'Abzeichung erlauben
                        chkAbgezeichnet.Enabled = True
                        'Sonst: Alles verbieten
                        AddPNR.Enabled = False
                        cmdSave.Enabled = False
                        cmdAddVeranstaltung.Enabled = False
                        tbVeranstaltung.Enabled = False
                        dgPersonen.ReadOnly = True
                        dgPersonen.Columns("colDelete").Visible = False
                        chkQuittierung.Checked = True
                        lbQuittiert.Text = item("name").ToString
                    End If
                End If
                'Berechtigung: Schreibrecht des Ansprechpartners nur, wenn nicht quittiert
                If m_secPolicy.AllowWrite = False Then
                    AddPNR.Enabled = False
                    cmdSave.Enabled = False
                    cmdAddVeranstaltung.Enabled = False
                    tbVeranstaltung.Enabled = False
                    dgPersonen.ReadOnly = True
                    dgPersonen.Columns("colDelete").Visible = False
                    chkQuittierung.Checked = True
                    lbQuittiert.Text = item("name").ToString
                    lbabgezeichnet.Text = item("AbgezeichnetIdent").ToString
                    FVBEingabe.istGesperrt = True

                    cmbVorlage.Enabled = False
                    cmdUebernahme.Enabled = False

                    chkQuittierung.Enabled = False
                End If
            End If

            AddHandler chkQuittierung.CheckedChanged, AddressOf chkQuittierung_CheckedChanged
            AddHandler chkAbgezeichnet.CheckedChanged, AddressOf chkAbgezeichnet_CheckedChanged
            'Berechtigung für die Quelle (RWHoch/Ansprechpartner)

            If m_SecPolVB.GroupLevel > 1000 Then
                cmdAddVeranstaltung.Enabled = False
                cmdSave.Enabled = False
                cmdUebernahme.Enabled = False
                AddPNR.Enabled = False
                cmbVorlage.Enabled = False
                dgPersonen.ReadOnly = True
                dgPersonen.Columns("colDelete").Visible = False
                chkQuittierung.Enabled = False
            ElseIf m_SecPolVB.GroupLevel = 500 Then
                chkQuittierung.Enabled = False
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim setzen der Berechtigung " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The combo shows vorlagenname and yields autoid as SelectedValue, which cmdUebernahme_Click
    ''' passes on as the template key.
    ''' </summary>
    Private Sub LoadComboVorlagen()
        Try
            Dim dt As DataTable = Dblayer.GetVorlagen(m_ds)
            cmbVorlage.DisplayMember = "vorlagenname"
            cmbVorlage.ValueMember = "autoid"
            cmbVorlage.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler beim Befüllen der Vorlagen " & vbNewLine & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Acts only on clicks in colDelete with a real row index (the header row gives -1) and after
    ''' confirmation; the row is deleted by autoid, and the reload drops unsaved edits in other
    ''' rows.
    ''' </summary>
    Private Sub dgPersonen_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPersonen.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim drv As DataRowView = dgPersonen.Rows(e.RowIndex).DataBoundItem
                If dgPersonen.Columns(e.ColumnIndex).Name = "colDelete" AndAlso MsgBox("Wollen Sie die Person wirklich entfernen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    'Löschroutine
                    Dim sqltxt As String = "delete from T_Brandschutzbuch_VB_Personen where autoid=" & drv("autoid")
                    m_ds.ExcecuteNonQuery(sqltxt)
                    LoadDaten()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Any cell edit re-enables saving; in the locked states the grid is read-only, so edits cannot
    ''' reach this.
    ''' </summary>
    Private Sub dgPersonen_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPersonen.CellValueChanged
        cmdSave.Enabled = True
    End Sub


    ''' <summary>
    ''' Writes back only rows whose RowState is Modified, one update per row keyed by autoid, with
    ''' every value sent as a string and the current user and time stamped; new people never go
    ''' through here because AddPNR_Click inserts them directly.
    ''' </summary>
    Private Sub Speichern()
        Try
            Dim blnChaned As Boolean = False
            ' RowState is not reset here, so rows stay Modified until LoadDaten reloads the table.
            For Each row As DataRow In m_dt.Rows
                If row.RowState = DataRowState.Modified Then
                    ' A fresh manager per row, so parameters from one row never carry into the
                    ' next.
                    Dim InsertUpdate As New TORTERIO.BLL.InsertUpateManager(m_ds, "T_Brandschutzbuch_VB_Personen")

                    'Von-Spalte
                    InsertUpdate.AddDataParameter("von", row("von").ToString())
                    InsertUpdate.AddDataParameter("bis", row("bis").ToString)
                    InsertUpdate.AddDataParameter("von2", row("von2").ToString())
                    InsertUpdate.AddDataParameter("bis2", row("bis2").ToString)

                    InsertUpdate.AddDataParameter("krank", row("krank").ToString)
                    InsertUpdate.AddDataParameter("urlaub", row("urlaub").ToString)
                    InsertUpdate.AddDataParameter("kranktext", row("kranktext").ToString)
                    InsertUpdate.AddDataParameter("urlaubtext", row("urlaubtext").ToString)


                    InsertUpdate.AddDataParameter("beschreibung", row("beschreibung").ToString)

                    'reg. Felder
                    InsertUpdate.AddDataParameter("chuid", DRARALIOSecurityProvider.CurrentUser.ID)
                    InsertUpdate.AddDataParameter("chdat", Now)
                    InsertUpdate.AddWhereParameter("autoid", row("autoid")) 'ID
                    InsertUpdate.PerformUpdate()
                    blnChaned = True
                End If
            Next
            ' The success message appears only if at least one row was written, and only then is
            ' saving disabled again.
            If blnChaned Then
                MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub


    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The selector returns semicolon-joined personal numbers; splitting "12;34;" yields "12", "34"
    ''' and an empty last entry, which is skipped. Each number is inserted at once, then the grid
    ''' and the tabs are rebuilt.
    ''' </summary>
    Private Sub AddPNR_Click(sender As System.Object, e As System.EventArgs) Handles AddPNR.Click
        Try
            Dim myPNRSelector As New PersonSelector("", 20, Me.m_ds, PersonSelector.FormContent.PNR_Ident, PersonSelector.FormInitialState.Empty, PersonSelector.ExternalActions.InsertUpdate, Nothing)
            If myPNRSelector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
                m_SelPNR = myPNRSelector.PNRs
                Dim arrPNR() As String = m_SelPNR.ToString.Split(";")
                For Each PNR As String In arrPNR
                    If PNR = String.Empty Then Continue For
                    Dblayer.InsertVBPersonen(m_ds, m_DatumRefID, PNR)
                Next
                LoadDaten()

                LoadTabPages()
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Hinzufügen einer Person " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saving is the only path from grid edits to the database.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    ''' <summary>
    ''' An empty name is ignored; the new tab's detail control opens in Neu mode with id 0, so it
    ''' has no stored row yet, and nothing is written here.
    ''' </summary>
    Private Sub cmdAddVeranstaltung_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddVeranstaltung.Click
        Try
            If tbVeranstaltung.Text.ToString <> String.Empty Then
                Dim tb As New TabPage
                tb.Text = tbVeranstaltung.Text.ToString

                'Karteireiter dynamisch erzeugen
                Dim veranstaltungsbuchDetail As New ucVeranstaltungsbuchDetail(m_ds, tbVeranstaltung.Text.ToString, m_DatumRefID, EnumMode.Neu, 0, m_Pluginmanager, m_RKVID, m_secPolicy)
                veranstaltungsbuchDetail.Dock = DockStyle.Fill

                tb.Controls.Add(veranstaltungsbuchDetail)
                ' Once the new control raises this event, the tabs are rebuilt from the database,
                ' replacing this unsaved page with the stored rows.
                AddHandler veranstaltungsbuchDetail.UpdateTabPageText, Sub(tSender As Object, tArgs As EventArgs)
                                                                           LoadTabPages()
                                                                       End Sub


                TabControl1.TabPages.Add(tb)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Hinzufügen einer Veranstaltung " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Writes the acknowledgement flag, and only a successful write updates istGesperrt and shows a
    ''' message. Data, rights and tabs are reloaded in either case, and LoadBerechtigung then resets
    ''' the checkbox to the stored state with its handler detached, so the reload does not fire this
    ''' handler again.
    ''' </summary>
    Private Sub chkQuittierung_CheckedChanged(sender As System.Object, e As System.EventArgs)
        Try
            If chkQuittierung.CheckState = CheckState.Checked Then
                If Dblayer.SetQuittierung(m_ds, m_DatumRefID, True) Then
                    FVBEingabe.istGesperrt = True
                    MsgBox("Quittierung erfolgreich gesetzt", MsgBoxStyle.Information)
                End If
            Else
                If Dblayer.SetQuittierung(m_ds, m_DatumRefID, False) Then
                    MsgBox("Quittierung erfolgreich entfernt", MsgBoxStyle.Information)
                    FVBEingabe.istGesperrt = False
                End If
            End If
            LoadDaten()
            LoadBerechtigung()
            LoadTabPages()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Setting a sign-off requires the acknowledgement checkbox to be checked; clearing it always
    ''' tries to write false. Nothing is reloaded afterwards, so the label beside it keeps its old
    ''' text.
    ''' </summary>
    Private Sub chkAbgezeichnet_CheckedChanged(sender As Object, e As System.EventArgs)
        Try
            If chkAbgezeichnet.CheckState = CheckState.Checked Then
                'Abzeichnung nur möglich, wenn Quittierung gesetzt
                If chkQuittierung.Checked Then
                    If Dblayer.SetAbzeichnung(m_ds, m_DatumRefID, True) Then
                        MsgBox("Abzeichnung erfolgreich", MsgBoxStyle.Information)
                    End If
                End If
            Else
                If Dblayer.SetAbzeichnung(m_ds, m_DatumRefID, False) Then
                    MsgBox("Abzeichnung erfolgreich aufgehoben", MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdEditVorlagen_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' After confirmation, deletes every person of this date and inserts the selected template's
    ''' people one by one from its splitpnr column; the grid is reloaded, but the tabs are not.
    ''' </summary>
    Private Sub cmdUebernahme_Click(sender As System.Object, e As System.EventArgs) Handles cmdUebernahme.Click
        Try
            If MsgBox("Wollen Sie die Daten wirklich übernehmen?" & vbNewLine & "Bisherige Zuweisungen werden entfernt", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                'Bishherige Daten löschen
                Dim deleteTxt As String = "delete from T_Brandschutzbuch_VB_Personen where datumrefid=" & m_DatumRefID
                m_ds.ExcecuteNonQuery(deleteTxt)

                Dim tmpDT As DataTable = Dblayer.GetPersonenVorlage(m_ds, cmbVorlage.SelectedValue)
                For Each rrow As DataRow In tmpDT.Rows
                    Dblayer.InsertVBPersonen(m_ds, m_DatumRefID, CStr(rrow("splitpnr")))
                Next
                LoadDaten()
                MsgBox("Daten erfolgreich übernommen", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler bei der Übernahme der Daten " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Try
            Dim myPNR() As String = {"000000-000-000"}
            Dim ReportsPath As String = PlugInLib.PlugInManager.ReportsPath
            Dim report As TORTERIO.BLL.DRARALIO.FReports = New TORTERIO.BLL.DRARALIO.FReports(ReportsPath,
                                                        "BRANDDirekt", myPNR, m_ds.Connection, "",
                                                        DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.Name,
                                                        TORTERIO.BLL.DRARALIO.ReportWindowStyle.FormReplaceControls,
                                                        TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Preview)
            report.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.NoFilter
            report.SQLParameters.Add("@DatumRefID", m_DatumRefID)
            report.SelectedReport = "Veranstaltungsbuch"
            report.SelectReportEnabled = False
            ' The window is shown before RunReport is called.
            report.Show()
            report.RunReport()

        Catch ex As Exception
            LogHandler.ShowError(GetType(FVBEingabe), "Fehler beim Bericht" & vbNewLine & ex.Message, ex)
        End Try
    End Sub
End Class
