Imports System.Windows
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.Forms
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure

Public Class FRundgangedit

    ''' <summary>
    ''' Shared data source, passed to every Dblayer call, to the save manager and to each child form
    ''' or control opened from here.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Record key of the round. Speichern replaces it with the value from GetAktuelleNr after an
    ''' insert, then uses it as the update key "autoid" and hands it to the defect form.
    ''' </summary>
    Private m_RundgangID As Integer
    ''' <summary>
    ''' Insert or update mode. Speichern switches it to BearbeitenRundgang after a successful save,
    ''' so a second save updates the same row. lnkMangel_LinkClicked reads it to tell whether the
    ''' save worked.
    ''' </summary>
    Private m_status As ModeEnumRundgang
    Private m_UID As Integer
    Private m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Private m_LiegID As String
    Private m_BrandbuchID As Integer
    Private m_jahr As String
    ''' <summary>
    ''' Stays Cancel until a save succeeds, then becomes OK. cmdClose_Click returns it as the
    ''' DialogResult, so the caller sees OK even if the user later closes without saving again.
    ''' </summary>
    Private m_result As DialogResult = DialogResult.Cancel
    Private m_Uebernahme As EnumRundgangMangelUebernahme
    ''' <summary>
    ''' Source round for copying defects. It is only used on insert, when m_Uebernahme is
    ''' UebernahmeDerMangel.
    ''' </summary>
    Private m_MangelVonRundgangId As Integer
    ''' <summary>
    ''' Read from the "RKVView.Costumer" property in the constructor. Equality with SOLVALIX decides
    ''' which of the two type combos is shown, loaded, validated and saved.
    ''' </summary>
    Private m_Kunde As String = ""
    Private Const SOLVALIX As String = "SOLVALIX_BRANDSCHUTZ"
    Private m_pluginmanager As PlugInManager
    ''' <summary>
    ''' The host forms are kept in fields so that UebungEnde and EigenkontrolleEnde can close the
    ''' dialog that is currently shown.
    ''' </summary>
    Private m_FormUebung As Form
    Private m_FormEigenkontrolle As Form
    Sub New(ByVal ds As TORTERIODataSource, ByVal RundgangID As Integer, ByVal tenum As ModeEnumRundgang, LiegID As String, brandbuchID As Integer, jahr As String, Uebernahme As EnumRundgangMangelUebernahme, MangelVonRundgangID As Integer, pluginManager As PlugInManager)


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_RundgangID = RundgangID
        m_status = tenum

        ' Set before Loaddaten, because filling the controls raises change handlers that read
        ' AllowWrite from this policy.
        m_SecPolicyBrandschutzbuch = DRARALIOSecurity.DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        m_LiegID = LiegID
        m_BrandbuchID = brandbuchID
        m_jahr = jahr
        m_Uebernahme = Uebernahme
        m_MangelVonRundgangId = MangelVonRundgangID
        m_Kunde = PropertyService.Get(Of String)("RKVView.Costumer", "LROOE")
        m_pluginmanager = pluginManager

        ' Loaddaten reads m_status, m_Kunde and m_RundgangID, so those fields must be assigned
        ' before this call.
        Loaddaten()
        ' Loading the controls raised change events that may have enabled Save. Disabling it here
        ' makes the form start with no unsaved changes.
        cmdSave.Enabled = False
        ' Current user ID, written as chuid on every save and as cruid on insert, and passed to
        ' GetAktuelleNr.
        m_UID = DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID
        ' The duration handlers are attached only after Loaddaten, so filling dauer and Dauermin
        ' does not mark the form as changed. Both numeric controls share one handler.
        AddHandler tbDauerStunden.ValueChanged, AddressOf tbDauerStunden_ValueChanged
        AddHandler NUDDauer.ValueChanged, AddressOf tbDauerStunden_ValueChanged
    End Sub

    Private Sub Loaddaten()
        Try
            LoadComboArt()
            If m_status = ModeEnumRundgang.BearbeitenRundgang Then
                Dim dt As DataTable
                ' Expects at least one row. With none, Rows(0) throws, and the Catch logs the
                ' error with the fields left as they were.
                dt = Dblayer.GetRundgangdatenByID(m_ds, m_RundgangID)
                tbBeschreibung.Text = dt.Rows(0)("beschreibung").ToString
                ' The string is converted to Decimal by VB. A stored value outside the control's
                ' range throws, and the rest of the load is skipped.
                tbDauerStunden.Value = dt.Rows(0)("dauer").ToString
                NUDDauer.Value = dt.Rows(0)("Dauermin").ToString
                tbKommentar.Text = dt.Rows(0)("kommentar").ToString
                tbVonWem.Text = dt.Rows(0)("Rundgangvonwem").ToString
                dtpWann.Value = dt.Rows(0)("RundgangWann")
                If m_Kunde = SOLVALIX Then
                    Dim gefunden As Boolean = False
                    ' The items are rows of the table built in LoadComboArt, so each is looked up
                    ' by its display column.
                    For i = 0 To cmbArtSolvalix.Items.Count - 1
                        If cmbArtSolvalix.Items(i)("anzeige") = dt.Rows(0)("art") Then
                            gefunden = True
                            Exit For
                        End If
                    Next
                    ' A stored type missing from the fixed list is appended to the bound table, so
                    ' it can still be shown and saved again. For example, a stored "Sonstiges"
                    ' makes the list 12 entries long.
                    If gefunden = False Then
                        Dim tbl As DataTable = CType(cmbArtSolvalix.DataSource, DataTable)
                        Dim row = tbl.NewRow
                        row("anzeige") = dt.Rows(0)("art")
                        tbl.Rows.Add(row)
                        cmbArtSolvalix.DataSource = tbl
                    End If
                    cmbArtSolvalix.Text = dt.Rows(0)("art")
                Else
                    cmbArt.Text = dt.Rows(0)("art")
                End If
                ' Both labels show counts from Dblayer for this round, and are refreshed each time
                ' Loaddaten runs again after the defect dialog.
                lbVorh.Text = Dblayer.GetCntMangeByID(m_ds, m_RundgangID) & " Mängel vorhanden"
                lbBehoben.Text = Dblayer.GetCntMangeBehobenByID(m_ds, m_RundgangID) & " Mängel behoben"
            Else
                ' New round: no counts yet. The author field is prefilled with the current user's
                ' name, and with the customer constant the type defaults to "Eigenkontrolle".
                lbVorh.Text = ""
                lbBehoben.Text = ""
                tbVonWem.Text = DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.Name
                If m_Kunde = SOLVALIX Then
                    cmbArtSolvalix.Text = "Eigenkontrolle"
                End If
            End If

            ' The scope choice is set to the third entry on every load, in both modes. Doing so
            ' raises SelectedIndexChanged, which can enable Save.
            cmbRundgang.SelectedIndex = 2
            ' Clears the Save state set by the loads and the scope selection above.
            cmdSave.Enabled = False
            LoadBerechtigung()
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FRundgangedit), "Fehler beim Laden der Daten", ex)
        End Try
    End Sub

    Private Sub LoadComboArt()
        Try

            ' With the customer constant, the visible combo gets a fixed in-memory list of 11
            ' types instead of the database list.
            If m_Kunde = SOLVALIX Then
                cmbArt.Visible = False
                cmbArtSolvalix.Visible = True
                Dim tbl As New DataTable
                tbl.Columns.Add("Anzeige")
                Dim row = tbl.NewRow
                row("Anzeige") = "Alarm/Räumungsübung"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Begehung"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Besprechung"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "BMA Schaltung"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Brand"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Brandalarm"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Brandschutzgruppenübung"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Eigenkontrolle"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Revision/Wartung"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Störung"
                tbl.Rows.Add(row)
                row = tbl.NewRow
                row("anzeige") = "Unterweisung"
                tbl.Rows.Add(row)
                ' DataTable column names are matched without regard to case, so rows filled
                ' through "anzeige" still show under DisplayMember "Anzeige".
                cmbArtSolvalix.DisplayMember = "Anzeige"
                cmbArtSolvalix.DataSource = tbl

            Else
                ' Otherwise the types come from Dblayer.GetRundgangArten, displayed through its
                ' "Art" column.
                cmbArt.DisplayMember = "Art"
                cmbArt.DataSource = Dblayer.GetRundgangArten(m_ds)
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FRundgangedit), "Fehler beim Laden der Art", ex)
        End Try
    End Sub

    Private Sub LoadBerechtigung()

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' A Save button still enabled means unsaved edits, so the user is asked before closing.
        If cmdSave.Enabled = True Then
            If MsgBox("Daten wurden noch nicht gesichert" & vbCrLf & "Wollen Sie die Daten vor dem Schließen speichern?",
                           MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' The form closes only if validation passes and Speichern then disables Save,
                ' which happens only on success. If saving fails, the form stays open with the
                ' edits.
                If ErrorHandling() Then
                    Speichern()
                    If Not cmdSave.Enabled Then
                        Me.DialogResult = m_result
                        Me.Close()
                    End If
                End If
            Else
                ' "No" discards the edits but still returns m_result, which is OK if an earlier
                ' save in this session succeeded.
                Me.DialogResult = m_result
                Me.Close()
            End If
        Else
            Me.DialogResult = m_result
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    Private Sub Speichern()
        Try
            If ErrorHandling() = True Then
                ' The same column parameters serve both insert and update. Only the key handling
                ' and the cr* columns differ below.
                Dim manager = New InsertUpateManager(m_ds, "T_Brandschutzbuch_Rundgang")
                manager.AddDataParameter("beschreibung", tbBeschreibung.Text)
                manager.AddDataParameter("rundgangvonwem", tbVonWem.Text)
                manager.AddDataParameter("rundgangwann", dtpWann.Value)
                manager.AddDataParameter("dauer", tbDauerStunden.Value)
                manager.AddDataParameter("dauermin", NUDDauer.Value)
                If m_Kunde = SOLVALIX Then
                    manager.AddDataParameter("art", cmbArtSolvalix.Text)
                Else
                    manager.AddDataParameter("art", cmbArt.Text)
                End If
                manager.AddDataParameter("jahr", m_jahr)
                manager.AddDataParameter("kommentar", tbKommentar.Text)
                manager.AddDataParameter("chuid", m_UID)
                manager.AddDataParameter("chdat", Now)

                ' Maps the scope text to columns. "Liegenschaft" sets rkv_id, "Brandschutzbuch"
                ' sets rkv_id and brandbuchid, and "alle Liegenschaften" or any other text adds
                ' neither.
                If cmbRundgang.Text = "für diese Liegenschaft" Then
                    manager.AddDataParameter("rkv_id", m_LiegID)
                ElseIf cmbRundgang.Text = "für alle Liegenschaften" Then
                ElseIf cmbRundgang.Text = "für dieses Brandschutzbuch (Jahres bezogen)" Then
                    manager.AddDataParameter("rkv_id", m_LiegID)
                    manager.AddDataParameter("brandbuchid", m_BrandbuchID)
                End If

                If m_status = ModeEnumRundgang.NeuRundgang Then
                    ' Creator fields are set only when the row is first inserted. Updates touch
                    ' only the ch* fields.
                    manager.AddDataParameter("cruid", m_UID)
                    manager.AddDataParameter("crdat", Now)
                    manager.PerformInsert()
                    ' The new key is read back for the current user, so follow-up saves, the
                    ' defect copy and the defect form all use the inserted row.
                    m_RundgangID = Dblayer.GetAktuelleNr(m_ds, m_UID)
                    If m_Uebernahme = EnumRundgangMangelUebernahme.UebernahmeDerMangel Then
                        ' Übernahme der Mänge von dem anderen Rundgang
                        Dblayer.InsertRundgangMitMangel(m_ds, m_RundgangID, m_MangelVonRundgangId, m_LiegID)
                    End If
                    MsgBox("Rundgang wurde erfolgreich angelegt.", MsgBoxStyle.Information)
                Else
                    ' Update of the existing row, matched by its autoid.
                    manager.AddWhereParameter("autoid", m_RundgangID)
                    manager.PerformUpdate()
                    MsgBox("Speicherung erfolgreich", MsgBoxStyle.Information)
                End If
                ' After either path the form is in edit mode, marked clean, and will report OK on
                ' close.
                m_status = ModeEnumRundgang.BearbeitenRundgang
                cmdSave.Enabled = False
                m_result = DialogResult.OK
            End If
        Catch ex As Exception
            ' On any exception m_status and cmdSave stay unchanged. cmdClose_Click and
            ' lnkMangel_LinkClicked rely on this to detect the failure.
            MsgBox("Fehler beim Hinzufügen" & ex.Message, MsgBoxStyle.Critical)
            TORTERIO.LogHandler.LogError(GetType(FRundgangedit), "Fehler beim Speichern", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks every required field instead of stopping at the first error, and sets or clears each
    ''' ErrorProvider message so the markers match the current input. Text made only of spaces
    ''' passes, since the comparison is against String.Empty. If anything throws, the empty Catch
    ''' lets the function end without a Return, so it yields False.
    ''' </summary>
    Private Function ErrorHandling() As Boolean
        Try
            Dim result As Boolean = True
            If Me.tbBeschreibung.Text = String.Empty Then
                ErrorProvider1.SetError(tbBeschreibung, "Beschreibung muss ausgefüllt werden.")
                result = False
            Else
                ErrorProvider1.SetError(tbBeschreibung, "")
            End If

            If Me.tbVonWem.Text = String.Empty Then
                ErrorProvider1.SetError(tbVonWem, "Feld muss ausgefüllt werden.")
                result = False

            Else
                ErrorProvider1.SetError(tbVonWem, "")
            End If

            ' Validates the type combo that LoadComboArt made visible.
            If m_Kunde = SOLVALIX Then
                If Me.cmbArtSolvalix.Text = String.Empty Then
                    ErrorProvider1.SetError(cmbArtSolvalix, "Art muss ausgewählt werden")
                    result = False
                Else
                    ErrorProvider1.SetError(cmbArtSolvalix, "")
                End If
            Else
                If Me.cmbArt.Text = String.Empty Then
                    ErrorProvider1.SetError(cmbArt, "Art muss eingegeben oder ausgewählt werden")
                    result = False
                Else
                    ErrorProvider1.SetError(cmbArt, "")
                End If
            End If
            Return result

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' All change handlers enable Save only when the policy allows writing. Without write rights,
    ''' Save never becomes enabled and closing never prompts.
    ''' </summary>
    Private Sub tbBeschreibung_TextChanged(sender As Object, e As EventArgs) Handles tbBeschreibung.TextChanged, tbVonWem.TextChanged, tbKommentar.TextChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite = True Then cmdSave.Enabled = True
    End Sub

    Private Sub cbArt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbArt.SelectedIndexChanged, cmbRundgang.SelectedIndexChanged, cmbArtSolvalix.SelectedIndexChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite = True Then cmdSave.Enabled = True
    End Sub

    Private Sub dtpWann_ValueChanged(sender As Object, e As EventArgs) Handles dtpWann.ValueChanged
        If m_SecPolicyBrandschutzbuch.AllowWrite = True Then cmdSave.Enabled = True
    End Sub

    Private Sub tbDauerStunden_ValueChanged(sender As Object, e As EventArgs)
        If m_SecPolicyBrandschutzbuch.AllowWrite = True Then cmdSave.Enabled = True
    End Sub

    Private Sub lnkMangel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMangel.LinkClicked
        Try
            ' A defect needs a stored round ID, so a new round is validated and saved before the
            ' defect form opens.
            If m_status = ModeEnumRundgang.NeuRundgang Then
                If ErrorHandling() Then
                    Speichern()
                    ' Speichern catches its own errors; still being in insert mode here means the
                    ' save failed, so no defect form is opened.
                    If m_status = ModeEnumRundgang.NeuRundgang Then Exit Sub


                    Dim fneu As New FRundgangMangel(m_ds, m_RundgangID, m_LiegID)
                    fneu.StartPosition = FormStartPosition.CenterParent
                    fneu.Text = "Mangel hinzufügen"
                    fneu.Icon = BRSMain.DialogIcon
                    fneu.ShowDialog()

                    ' Reloads in edit mode so the defect count labels include the new entries.
                    Loaddaten()

                    cmdSave.Enabled = False
                End If
            Else

                ' An existing round already has its ID, so the defect form opens directly.
                Dim fneu As New FRundgangMangel(m_ds, m_RundgangID, m_LiegID)
                fneu.StartPosition = FormStartPosition.CenterParent
                fneu.Text = "Mangel hinzufügen"
                fneu.Icon = BRSMain.DialogIcon
                fneu.ShowDialog()

                Loaddaten()
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FRundgangedit), "Fehler beim Mangel hinzufügen", ex)

        End Try
    End Sub

    Private Sub lnkUebung_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkUebung.LinkClicked
        Try
            ' A plain host form is built around the control at the control's own size, and shown
            ' modally to this form.
            m_FormUebung = New Form
            Dim uebung As New ucUebung(m_ds, m_BrandbuchID, m_jahr, m_pluginmanager, m_LiegID)
            uebung.Dock = DockStyle.Fill
            ' The control's end event closes the host form through UebungEnde.
            AddHandler uebung.UebungEnde, AddressOf UebungEnde
            m_FormUebung.Size = New Drawing.Size(uebung.Width, uebung.Height)
            m_FormUebung.FormBorderStyle = FormBorderStyle.Sizable
            m_FormUebung.StartPosition = FormStartPosition.CenterParent
            m_FormUebung.Controls.Add(uebung)
            m_FormUebung.ShowDialog(Me)
            ' Runs once the modal dialog returns. Disposing the host form also disposes the
            ' control it holds.
            m_FormUebung.Dispose()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FRundgangedit), "Fehler " & vbNewLine & ex.Message, ex)

        End Try
    End Sub

    Private Sub lnkEigenkontrollen_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkEigenkontrollen.LinkClicked
        Try
            m_FormEigenkontrolle = New Form
            Dim EK As New ucEigenkontrolle(m_ds, m_BrandbuchID, m_jahr, m_LiegID, m_pluginmanager, "")
            EK.Dock = DockStyle.Fill
            ' Same hosting pattern as the exercise dialog, closed through EigenkontrolleEnde.
            AddHandler EK.EigenkontrolleEnde, AddressOf EigenkontrolleEnde
            m_FormEigenkontrolle.Size = New Drawing.Size(EK.Width, EK.Height)
            m_FormEigenkontrolle.FormBorderStyle = FormBorderStyle.Sizable
            m_FormEigenkontrolle.StartPosition = FormStartPosition.CenterParent
            m_FormEigenkontrolle.Controls.Add(EK)
            m_FormEigenkontrolle.ShowDialog(Me)
            m_FormEigenkontrolle.Dispose()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FRundgangedit), "Fehler " & vbNewLine & ex.Message, ex)

        End Try
    End Sub
    ''' <summary>
    ''' Closes the host form kept in m_FormUebung. The field still refers to the disposed form after
    ''' the dialog returns.
    ''' </summary>
    Private Sub UebungEnde()
        Try
            m_FormUebung.Close()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FRundgangedit), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the host form kept in m_FormEigenkontrolle, ending its ShowDialog call.
    ''' </summary>
    Private Sub EigenkontrolleEnde()
        Try
            m_FormEigenkontrolle.Close()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FRundgangedit), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
End Class
