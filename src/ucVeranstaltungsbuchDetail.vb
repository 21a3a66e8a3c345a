''' <summary>
''' Shows and edits one entry of an event book, an inspection record identified by m_AbnahmeAutoid
''' under the date reference m_DatumRefID, as a user control that reads and writes through Dblayer.
''' The constructor stores the context, and the Load handler then fills the person combos and the
''' type lookup; in Edit mode it also loads the stored record and applies the permission lock. Every
''' text and selection change handler enables cmdSave, so Load disables it last, after all
''' programmatic filling is done. Saving and deleting raise UpdateTabPageText so the hosting
''' container can refresh. The same two security policies decide both the edit lock and access to
''' the attached documents.
''' </summary>
Public Class ucVeranstaltungsbuchDetail
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    Private m_DatumRefID As Integer
    Private m_AbnahmeAutoid As Integer
    Private m_Pluginmanager As TORTERIO.PlugInLib.PlugInManager
    Private m_SecPol As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Inherited policy for the event book area; its GroupLevel decides both the edit lock (above
    ''' 500) and document access (100 or below).
    ''' </summary>
    Private m_SecPolVB As DRARALIOSecurityPolicy
    Private m_enumMode As EnumMode
    Private m_rkvid As String = ""
    Public Delegate Sub UpdateTabPageTextEventHandler(sender As Object, e As EventArgs)
    Public Event UpdateTabPageText As UpdateTabPageTextEventHandler

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, beschreibung As String, ByVal DatumRefID As Integer, _
                   Mode As EnumMode, AbnahmeAutoId As Integer, ByVal pluginmanager As TORTERIO.PlugInLib.PlugInManager, rkvid As String, SecPol As DRARALIOSecurityPolicy)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_DatumRefID = DatumRefID
        m_AbnahmeAutoid = AbnahmeAutoId
        m_Pluginmanager = pluginmanager
        m_rkvid = rkvid
        m_SecPol = SecPol
        m_SecPolVB = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchVeranstaltungsbuch")
        m_enumMode = Mode
        ' Only a new entry takes the caller's description; in Edit mode LoadDaten overwrites the
        ' field from the database anyway.
        If m_enumMode = EnumMode.Neu Then
            ' Setting the text here fires TextChanged and enables cmdSave, which the Load handler
            ' reverts.
            tbBeschreibung.Text = beschreibung
        End If
    End Sub

    Private Sub ucVeranstaltungsbuchDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Combos and the type lookup must be filled before LoadDaten assigns SelectedValue and
            ' SelValue, otherwise the stored values would find no matching items.
            LoadCombos()
            LoadDatenLookup()
            If m_enumMode = EnumMode.Edit Then
                LoadDaten()
                LoadBerechtigung()
            End If
            ' Filling the controls above fires the change handlers, so the save button is disabled
            ' only after all loading has finished.
            cmdSave.Enabled = False
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler beim Laden  " & vbCrLf & ex.Message, ex)
        End Try

    End Sub


    Private Sub LoadCombos()
        Try
            ' One person table feeds four combos; each combo gets a placeholder row at the top.
            Dim dt As DataTable = Dblayer.GetVBPersonen(m_ds, m_DatumRefID)
            TORTERIO.BLL.FMCommon.InsertLeerzeileToDatatable(dt, "pnr", "ident", "Bitte wählen")
            cmbDienstfuehrender.ValueMember = "pnr"
            cmbDienstfuehrender.DisplayMember = "ident"
            cmbDienstfuehrender.DataSource = dt

            cmbP1.ValueMember = "pnr"
            cmbP1.DisplayMember = "ident"
            ' Each combo gets its own copy, because combos bound to the same DataTable share one
            ' binding position, and choosing a person in one would move the others.
            cmbP1.DataSource = dt.Copy

            cmbP2.ValueMember = "pnr"
            cmbP2.DisplayMember = "ident"
            cmbP2.DataSource = dt.Copy

            cmbP3.ValueMember = "pnr"
            cmbP3.DisplayMember = "ident"
            cmbP3.DataSource = dt.Copy

            ' If any query or insert throws, the catch shows the error and the combos after that
            ' point stay unbound.
            dt = Dblayer.GetPersonenVeranstaltungsbuch(m_ds, "PNR_Arzt")
            Dim dr As DataRow
            cmbArzt.ValueMember = "splitpnr"
            cmbArzt.DisplayMember = "ident"
            TORTERIO.BLL.FMCommon.InsertLeerzeileToDatatable(dt, "splitpnr", "ident", "Bitte wählen")
            ' After the placeholder row, one fixed entry with its own splitpnr value is added to
            ' the medical service list.
            dr = dt.NewRow
            dr.Item("splitpnr") = "123"
            dr.Item("ident") = "Sanitätsdienst"
            dt.Rows.Add(dr)
            cmbArzt.DataSource = dt

            dt = Dblayer.GetPersonenVeranstaltungsbuch(m_ds, "pnr_jurist")
            cmbJurist.ValueMember = "splitpnr"
            cmbJurist.DisplayMember = "ident"
            TORTERIO.BLL.FMCommon.InsertLeerzeileToDatatable(dt, "Splitpnr", "ident", "Bitte wählen")
            cmbJurist.DataSource = dt

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler " & vbCrLf & ex.Message, ex)
        End Try
    End Sub


    Private Sub LoadDaten()
        Try
            ' Only the first returned row is used; with no rows the controls keep their current
            ' contents.
            Dim dt As DataTable = Dblayer.GetAbnahmedaten(m_ds, m_AbnahmeAutoid)
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    tbBeschreibung.Text = .Item("beschreibung").ToString
                    ' An empty type is skipped so the lookup keeps its default selection instead
                    ' of receiving an empty value.
                    If .Item("art").ToString <> "" Then
                        ComboLookupValueArt.SelValue = CStr(.Item("art"))
                    End If
                    tbBeginn.Text = .Item("beginn").ToString
                    tbEnde.Text = .Item("ende").ToString
                    ' The raw column values are assigned, so a value missing from the combo's list
                    ' leaves no matching item selected.
                    cmbDienstfuehrender.SelectedValue = .Item("Dienstfuehrender")
                    cmbP1.SelectedValue = .Item("pers1")
                    cmbP2.SelectedValue = .Item("pers2")
                    cmbP3.SelectedValue = .Item("pers3")
                    tbBemerkung.Text = .Item("bemerkung").ToString
                    tbBegehung.Text = .Item("begehungUm").ToString
                    tbBesucher.Text = .Item("besucher").ToString
                    tbSicherheitsbeleuchtung.Text = .Item("Sicherheitsbeleuchtung").ToString
                    cmbKurtine.Text = .Item("kurtine").ToString
                    cmbArzt.SelectedValue = .Item("meddienst")
                    cmbJurist.SelectedValue = .Item("jurist")
                End With
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler beim Laden der Daten " & vbCrLf & ex.Message, ex)
        End Try

    End Sub
    Private Sub LoadBerechtigung()
        Try

            ' Any one of three conditions locks the form: the record is locked, the policy denies
            ' writing, or the group level is above 500.
            If FVBEingabe.istGesperrt Or m_SecPol.AllowWrite = False Or m_SecPolVB.GroupLevel > 500 Then

                ' Only direct children of TableLayoutPanel1 that are text boxes, combos or check
                ' boxes are disabled; controls of other types or in nested containers stay
                ' enabled.
                For Each ctrl As Control In TableLayoutPanel1.Controls
                    If TypeOf ctrl Is TextBox OrElse TypeOf ctrl Is ComboBox OrElse TypeOf ctrl Is CheckBox Then
                        ctrl.Enabled = False
                    End If
                Next

                cmnuVeranstaltungDel.Enabled = (False)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler beim Laden der Berechtigung " & vbCrLf & ex.Message, ex)
        End Try
    End Sub


    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' The current AbnahmeAutoid is passed along with all field values; combos pass their
            ' SelectedValue, while the curtain field passes its typed text.
            If Dblayer.InsertVeranstaltungsbuchAbnahme(m_ds, m_DatumRefID, tbBeschreibung.Text.ToString, ComboLookupValueArt.SelValue,
                                                       tbBeginn.Text.ToString, tbEnde.Text.ToString,
                                                       cmbDienstfuehrender.SelectedValue, cmbP1.SelectedValue, cmbP2.SelectedValue, cmbP3.SelectedValue,
                                                       tbBemerkung.Text.ToString, tbBegehung.Text.ToString, cmbKurtine.Text.ToString(), cmbArzt.SelectedValue,
                                                       cmbJurist.SelectedValue, m_AbnahmeAutoid, tbBesucher.Text.ToString, tbSicherheitsbeleuchtung.Text.ToString) Then

                MsgBox("Speichern erfolgreich", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                ' Only a successful save disables the button and notifies the host; on False the
                ' button stays enabled so the user can retry.
                cmdSave.Enabled = False
                RaiseEvent UpdateTabPageText(Me, Nothing)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler beim Speichern " & vbCrLf & ex.Message, ex)
        End Try
    End Sub


    Private Sub tbBeschreibung_TextChanged(sender As Object, e As EventArgs) Handles tbBeschreibung.TextChanged, tbBemerkung.TextChanged, tbBeginn.TextChanged, tbBegehung.TextChanged, tbEnde.TextChanged
        cmdSave.Enabled = True
    End Sub


    ''' <summary>
    ''' All combo selection changes share this handler, which only marks the form as changed.
    ''' </summary>
    Private Sub cmbArt_textChanged(sender As Object, e As EventArgs) Handles cmbDienstfuehrender.SelectedIndexChanged, cmbP1.SelectedIndexChanged, cmbP2.SelectedIndexChanged,
        cmbP3.SelectedIndexChanged, cmbKurtine.SelectedIndexChanged, cmbJurist.SelectedIndexChanged, cmbArzt.SelectedIndexChanged
        cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaving the type lookup enables saving even if the value did not change.
    ''' </summary>
    Private Sub ComboLookupValueArt_Leave(sender As Object, e As EventArgs) Handles ComboLookupValueArt.Leave
        cmdSave.Enabled = True
    End Sub

    Private Sub cmnuVeranstaltungDel_Click(sender As Object, e As EventArgs) Handles cmnuVeranstaltungDel.Click
        Try
            If MsgBox("Wollen Sie die Veranstaltung wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' An AutoId of 0 means no stored record exists, so nothing is deleted and the host
                ' is only notified.
                If m_AbnahmeAutoid = 0 Then
                    RaiseEvent UpdateTabPageText(Me, Nothing)
                ElseIf Dblayer.DeleteVeranstaltungsbuchAbnahme(m_ds, m_AbnahmeAutoid) Then
                    MsgBox("Das Löschen der Veranstaltung war erfolgreich", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                    RaiseEvent UpdateTabPageText(Me, Nothing)
                End If
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler beim Löschen einer Veranstaltung" & vbCrLf & ex.Message, ex)
        End Try
    End Sub
    Private Sub lbDokumente_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbDokumente.LinkClicked
        Try
            ' Documents open only for group level 100 or below; a user with level 300 can edit but
            ' this link does nothing.
            If m_SecPolVB.GroupLevel <= 100 Then
                ' Documents are keyed by the rkvid and the AutoId joined with a hyphen, for
                ' example "R7-42" for rkvid "R7" and AutoId 42.
                Dim docs As New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_Pluginmanager, 701, 150, m_rkvid & "-" & m_AbnahmeAutoid, True)
                ' The second argument of each property lookup is the default used when the setting
                ' is not configured.
                docs.DocServerPath = TORTERIO.PropertyService.Get("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
                docs.DocServerVerifyPath = TORTERIO.PropertyService.Get("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
                docs.DocServerTimeOut = TORTERIO.PropertyService.Get("RKVView.Documents.Timeout", 120)
                docs.DocServerUse = TORTERIO.PropertyService.Get("RKVView.Documents.UseDocServer", True)
                docs.DocAssignType = TORTERIO.BLL.Documents.DocumentAssignType.OE
                ' A locked record hides adding and removing documents whatever the write
                ' permission allows.
                If FVBEingabe.istGesperrt Then
                    docs.ShowAddLink = False
                    docs.ShowEntfernenColumn = False
                Else
                    docs.ShowAddLink = m_SecPol.AllowWrite
                    docs.ShowEntfernenColumn = m_SecPol.AllowWrite
                End If
                docs.ShowDialog()
                docs.Dispose()
                docs = Nothing
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucVeranstaltungsbuchDetail), "Fehler bei den Dokumenten " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDatenLookup()
        ' Reloads the values of the type lookup; also called after editing the lookup entries.
        ComboLookupValueArt.LoadDaten(m_ds, False)
    End Sub

    Private Sub pbVergleich_Click(sender As Object, e As EventArgs) Handles pbVergleich.Click
        ' Opens the editor for the selectable type values, passing the current user's ID.
        Dim Frm As Form = New TORTERIO.BLL.FLookup(m_ds, "Brandschutz", "Veranstaltungsbuch", "Art", DRARALIOSecurityProvider.CurrentUser.ID, "value_str")
        Frm.StartPosition = FormStartPosition.CenterParent
        Frm.Icon = BRSMain.DialogIcon
        Frm.ShowDialog()
        ' The list is reloaded only when the editor closes with OK, so newly added types become
        ' selectable.
        If Frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            LoadDatenLookup()
        End If
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Visitor count and safety lighting fields use separate handlers that likewise only enable
    ''' saving.
    ''' </summary>
    Private Sub TbBesucher_TextChanged(sender As Object, e As EventArgs) Handles tbBesucher.TextChanged
        cmdSave.Enabled = True
    End Sub

    Private Sub TbSicherheitsbeleuchtung_TextChanged(sender As Object, e As EventArgs) Handles tbSicherheitsbeleuchtung.TextChanged
        cmdSave.Enabled = True
    End Sub
End Class
