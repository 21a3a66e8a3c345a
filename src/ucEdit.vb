' Code-behind for a WPF editing control that shows an object's fire-safety data and lets the user
' pick responsible persons and manage attached documents. Person links open a PersonSelector
' seeded from a text box's Tag. On OK, they write the chosen PNRs back to Tag and the names to
' Text. Document links open the FDoc dialog for a fixed document WID and then recount that WID's
' rows in t_doc_ext into a label. Both paths share m_DataSource, and documents are keyed by
' m_LiegID and m_ObjID joined with a hyphen.
Imports TORTERIO
Imports TORTERIO.BLL
Imports WeifenLuo.WinFormsUI.Docking
Imports DocServerLib
Imports System.Linq
Imports PMRuntime.ClientInterface

Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl

    Friend WithEvents ErrWpf As TORTERIO.Wpf.Common.ErrorProvider
    Friend WithEvents ScrollViewer1 As System.Windows.Controls.ScrollViewer
    Friend WithEvents txtLiegID As System.Windows.Controls.TextBox
    Friend WithEvents txtObjektID As System.Windows.Controls.TextBox
    Friend WithEvents txtObjekttyp As System.Windows.Controls.TextBox
    Friend WithEvents txtWirtschaftsk As System.Windows.Controls.TextBox
    Friend WithEvents txtObjBez As System.Windows.Controls.TextBox
    Friend WithEvents txtAdresse As System.Windows.Controls.TextBox
    Friend WithEvents alledoc As System.Windows.Controls.TextBlock
    Friend WithEvents lbDocAdd As System.Windows.Documents.Hyperlink
    ''' <summary>
    ''' loadDokuAnzahl rewrites this run's text with the document count for WID 111 each time the
    ''' user returns from the document dialog.
    ''' </summary>
    Friend WithEvents lbDokumente As System.Windows.Documents.Run
    Friend WithEvents Expander2 As System.Windows.Controls.Expander
    Friend WithEvents lbBrandschutzbeauftragter As System.Windows.Controls.Label
    Friend WithEvents lbBSBStellvertreter As System.Windows.Controls.Label
    Friend WithEvents lbBSBgesAuftrag As System.Windows.Controls.Label
    Friend WithEvents lbBrandschutzwart As System.Windows.Controls.Label
    Friend WithEvents lbBrandOrdnungVorhanden As System.Windows.Controls.Label
    Friend WithEvents lbBrandPlanaktStand As System.Windows.Controls.Label
    Friend WithEvents lbSchulungPersSicherheit As System.Windows.Controls.Label
    Friend WithEvents lbRaeumungsuebungErforderlich As System.Windows.Controls.Label
    Friend WithEvents lbWerAlarmiert As System.Windows.Controls.Label
    ''' <summary>
    ''' The Tag of each person box holds the PNRs chosen in the PersonSelector and is passed back to
    ''' it as the preselection, while Text only holds the names shown to the user.
    ''' </summary>
    Friend WithEvents txtBsBeauftragter As System.Windows.Controls.TextBox
    Friend WithEvents txtBsBeauftragterstv As System.Windows.Controls.TextBox
    Friend WithEvents txtBsbGesondert As System.Windows.Controls.TextBox
    Friend WithEvents txtBsw As System.Windows.Controls.TextBox
    Friend WithEvents chkBsordnung As System.Windows.Controls.CheckBox
    Friend WithEvents chkBsplanaktuell As System.Windows.Controls.CheckBox
    Friend WithEvents chkSchulung As System.Windows.Controls.CheckBox
    Friend WithEvents chkRaeumungsuebung As System.Windows.Controls.CheckBox
    Friend WithEvents txtNaechsteFW As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These images act as buttons: their MouseLeftButtonDown handlers below open the person
    ''' selector.
    ''' </summary>
    Friend WithEvents cmdObjManInt As System.Windows.Controls.Image
    Friend WithEvents cmdBrandVertret As System.Windows.Controls.Image

    ''' <summary>
    ''' Raises EditFinalized without calling Speichern, so edits made in the fields are not saved by
    ''' this path.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        RaiseEvent EditFinalized(Me, Nothing)
    End Sub

    Private Sub cmdFinalized_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        ' EditFinalized is raised only when Speichern returns normally; an exception from it is
        ' caught here, so the event is skipped and no message is shown.
        Try
            'Speichern aufrufen
            Speichern()
            RaiseEvent EditFinalized(Me, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Picks the persons for txtBsBeauftragter. The current Tag is turned into text and passed as
    ''' the preselection; if Tag is Nothing, ToString throws and the catch below reports it in a
    ''' message box.
    ''' </summary>
    Private Sub cmdObjManInt_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles cmdObjManInt.MouseLeftButtonDown
        Try

            Dim selector As BLL.Persons.PersonSelector
            'Objektmanager
            selector = New BLL.Persons.PersonSelector(txtBsBeauftragter.Tag.ToString(), 10, m_DataSource, BLL.Persons.PersonSelector.FormContent.PersonsOnly, BLL.Persons.PersonSelector.FormInitialState.DisplayCompactOverview, BLL.Persons.PersonSelector.ExternalActions.DisableAllExternalActions, Nothing)
            ' ShowSelector returns a Windows Forms DialogResult even though this is a WPF control.
            ' Only OK changes the box, so a cancelled dialog leaves Tag and Text as they were.
            If (selector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK) Then
                ' Tag and Text are set together so the stored PNRs and the displayed names stay in
                ' step; the next selection reads this Tag back as its starting point.
                txtBsBeauftragter.Tag = selector.PNRs
                txtBsBeauftragter.Text = selector.Names
            End If
        Catch ex As Exception
            ' The exception message is appended so the user sees the cause, for example the error
            ' from an empty Tag.
            MsgBox("Fehler beim Öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as the handler above, applied to txtBsBeauftragterstv, with 20 as the
    ''' selector's second argument.
    ''' </summary>
    Private Sub cmdBrandVertret_ImageFailed(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles cmdBrandVertret.MouseLeftButtonDown
        Try

            Dim selector As BLL.Persons.PersonSelector
            selector = New BLL.Persons.PersonSelector(txtBsBeauftragterstv.Tag.ToString(), 20, m_DataSource, BLL.Persons.PersonSelector.FormContent.PersonsOnly, BLL.Persons.PersonSelector.FormInitialState.DisplayCompactOverview, BLL.Persons.PersonSelector.ExternalActions.DisableAllExternalActions, Nothing)
            If (selector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK) Then
                txtBsBeauftragterstv.Tag = selector.PNRs
                txtBsBeauftragterstv.Text = selector.Names
            End If


        Catch ex As Exception
            MsgBox("Fehler bei öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Same selection pattern for txtBsbGesondert, passing 6 as the second argument.
    ''' </summary>
    Private Sub cmdBrandGesondert_ImageFailed(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles cmdBrandGesondert.MouseLeftButtonDown
        Try

            Dim selector As BLL.Persons.PersonSelector
            'Brandgesondert
            selector = New BLL.Persons.PersonSelector(txtBsbGesondert.Tag.ToString(), 6, m_DataSource, BLL.Persons.PersonSelector.FormContent.PersonsOnly, BLL.Persons.PersonSelector.FormInitialState.DisplayCompactOverview, BLL.Persons.PersonSelector.ExternalActions.DisableAllExternalActions, Nothing)
            If (selector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK) Then
                txtBsbGesondert.Tag = selector.PNRs
                txtBsbGesondert.Text = selector.Names
            End If


        Catch ex As Exception
            MsgBox("Fehler bei öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Same selection pattern for txtBsw, passing 20 as the second argument.
    ''' </summary>
    Private Sub cmdBrandWart_ImageFailed(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles cmdBrandWart.MouseLeftButtonDown
        Try

            Dim selector As BLL.Persons.PersonSelector
            selector = New BLL.Persons.PersonSelector(txtBsw.Tag.ToString(), 20, m_DataSource, BLL.Persons.PersonSelector.FormContent.PersonsOnly, BLL.Persons.PersonSelector.FormInitialState.DisplayCompactOverview, BLL.Persons.PersonSelector.ExternalActions.DisableAllExternalActions, Nothing)
            If (selector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK) Then
                txtBsw.Tag = selector.PNRs
                txtBsw.Text = selector.Names
            End If


        Catch ex As Exception
            MsgBox("Fehler bei öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection pattern for tbPersErinnerung, passing 25 as the second argument.
    ''' </summary>
    Private Sub cmdPersErinnerung_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles cmdPersErinnerung.MouseLeftButtonDown
        Try

            Dim selector As BLL.Persons.PersonSelector
            selector = New BLL.Persons.PersonSelector(tbPersErinnerung.Tag.ToString(), 25, m_DataSource, BLL.Persons.PersonSelector.FormContent.PersonsOnly, BLL.Persons.PersonSelector.FormInitialState.DisplayCompactOverview, BLL.Persons.PersonSelector.ExternalActions.DisableAllExternalActions, Nothing)
            If (selector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK) Then
                tbPersErinnerung.Tag = selector.PNRs
                tbPersErinnerung.Text = selector.Names
            End If


        Catch ex As Exception
            MsgBox("Fehler bei öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the documents for WID 109 when the elAnlagePruef control raises DokumenteClicked.
    ''' Unlike the hyperlink handlers below, no count label is refreshed afterwards.
    ''' </summary>
    Private Sub lbElektAnlagen_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles elAnlagePruef.DokumenteClicked
        AddDokument(109)

    End Sub

    ''' <summary>
    ''' Opens the documents for WID 110 from DokBauBrand's DokumenteClicked event, also without
    ''' refreshing a count.
    ''' </summary>
    Private Sub lbBaulBrandschutz_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles DokBauBrand.DokumenteClicked
        AddDokument(110)

    End Sub

    ''' <summary>
    ''' AddDokument shows a modal dialog, so the count is reloaded only after the user closes it and
    ''' includes any documents added there.
    ''' </summary>
    Private Sub lbDocAdd_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocAdd.Click
        AddDokument(111)
        loadDokuAnzahl(111, lbDokumente)
    End Sub


    ''' <summary>
    ''' Each hyperlink handler pairs one document WID with its own count run; the WID passed to
    ''' AddDokument and to loadDokuAnzahl must match, or the label would show another WID's count.
    ''' </summary>
    Private Sub lbDocAdd2_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocAdd2.Click
        AddDokument(122)
        loadDokuAnzahl(122, lbDokumente2)
    End Sub

    Private Sub lbDocAddFluchtweg_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocFluchtweg.Click
        AddDokument(160)
        loadDokuAnzahl(160, lbDokumenteFluchtweg)
    End Sub

    Private Sub lbDocAddNotbeleuchtung_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocNotbeleuchtung.Click
        AddDokument(165)
        loadDokuAnzahl(165, lbDokumenteNotbeleuchtung)
    End Sub

    Private Sub lbDocFL_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocFL.Click
        AddDokument(123)
        loadDokuAnzahl(123, lbDokumenteFL)
    End Sub

    Private Sub lbDocTN_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocTN.Click
        AddDokument(124)
        loadDokuAnzahl(124, lbDokumenteTN)
    End Sub

    Private Sub lbDocWand_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocWand.Click
        AddDokument(125)
        loadDokuAnzahl(125, lbDokumenteWand)
    End Sub

    Private Sub lbDocSprinkler_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocSprinkler.Click
        AddDokument(126)
        loadDokuAnzahl(126, lbDokumenteSprinkler)
    End Sub

    Private Sub lbDocDruck_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocDruck.Click
        AddDokument(127)
        loadDokuAnzahl(127, lbDokumenteDruck)
    End Sub

    Private Sub lbDocGas_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocGas.Click
        AddDokument(128)
        loadDokuAnzahl(128, lbDokumenteGas)
    End Sub

    Private Sub lbDocRauch_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocRauch.Click
        AddDokument(129)
        loadDokuAnzahl(129, lbDokumenteRauch)
    End Sub

    Private Sub lbDocBrandtuer_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocBrandtuer.Click
        AddDokument(130)
        loadDokuAnzahl(130, lbDokumenteBrandtuer)
    End Sub

    Private Sub lbDocFluchttuer_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocFluchttuer.Click
        AddDokument(131)
        loadDokuAnzahl(131, lbDokumenteFluchttuer)
    End Sub

    Private Sub lbDocAddBrandklappe_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocAddBrandklappe.Click
        AddDokument(132)
        loadDokuAnzahl(132, lbDokumenteBrandklappen)
    End Sub

    Private Sub lbDocAddBrandExplo_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocAddBrandExplo.Click
        AddDokument(133)
        loadDokuAnzahl(133, lbDokumenteBrandExplo)
    End Sub

    Private Sub lbDocBRE_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocBRE.Click
        AddDokument(134)
        loadDokuAnzahl(134, lbDokumenteBRE)
    End Sub

    Private Sub lbDocSTER_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocSTER.Click
        AddDokument(135)
        loadDokuAnzahl(135, lbDokumenteSTER)
    End Sub

    Private Sub lbDocAddObjektfunkanlage_LinkClicked(sender As Object, e As System.Windows.RoutedEventArgs) Handles lbDocAddObjektfunkanlage.Click
        ' The WID comes from m_DocWID_Objektfunkanlage instead of a literal and is used for both
        ' the dialog and the count.
        AddDokument(m_DocWID_Objektfunkanlage)
        loadDokuAnzahl(m_DocWID_Objektfunkanlage, lbDokumenteObjektfunkanlage)
    End Sub

    ''' <summary>
    ''' Ruft das Formular FDoc auf, damit Dokumente mit dem DocServer angezeigt, importiert und gespeichert werden können.
    ''' </summary>
    Private Sub AddDokument(ByVal DocWid As Integer)
        ' Write access is granted if either the project-dependent policy for this LiegID or the
        ' general inherited policy for ProvidedName allows writing; the two are combined with Or
        ' below.
        Dim secright As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(Me.ProvidedName, m_LiegID)
        Dim secrightlist As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy(Me.ProvidedName)
        ' The object key is m_LiegID, a hyphen and m_ObjID; for example LiegID 100 and ObjID 7
        ' give 100-7, the same key loadDokuAnzahl matches against rkv_id.
        Dim dv As BLL.DRARALIO.FDoc = New BLL.DRARALIO.FDoc(m_DataSource, m_PluginManager, Me.DocCategoryId, DocWid, m_LiegID + "-" + m_ObjID, secright.AllowWrite Or secrightlist.AllowWrite)
        ' Each document server setting is read from PropertyService, with the second argument as
        ' its default value.
        dv.DocServerPath = TORTERIO.PropertyService.Get("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
        dv.DocServerVerifyPath = TORTERIO.PropertyService.Get("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
        dv.DocServerTimeOut = TORTERIO.PropertyService.Get("RKVView.Documents.Timeout", 120)
        dv.DocServerUse = TORTERIO.PropertyService.Get("RKVView.Documents.UseDocServer", True)
        dv.DocAssignType = BLL.Documents.DocumentAssignType.AdditionalObjectReference
        ' ShowDialog blocks until the user closes the dialog, and Dispose runs right after, before
        ' the caller refreshes the count.
        dv.ShowDialog()
        dv.Dispose()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs)
    End Sub


    ''' <summary>
    ''' Funktion um die Anzahl der Dokumente einer Kategorie darzustellen
    ''' </summary>
    Private Sub loadDokuAnzahl(ByVal DocWID As Integer, tb As System.Windows.Documents.Run)
        Try
            ' Counts documents by selecting the rows that match this control's DocCategoryId, the
            ' given WID and the object key. The two numbers are concatenated directly, while
            ' single quotes in the key are doubled for the SQL literal, so O'Neil-3 becomes
            ' 'O''Neil-3'.
            Dim strSQL = "select wid from t_doc_ext where categoryID=" & Me.DocCategoryId & " and wid=" & DocWID & " and rkv_id='" & Replace(m_LiegID + "-" + m_ObjID, "'", "''") & "'"
            Dim dt As DataTable = m_DataSource.RunQuery(strSQL)
            ' The label shows the number of returned rows. For example, three matching rows give
            ' Dokumentenverwaltung (3), and no rows give (0).
            tb.Text = "Dokumentenverwaltung (" & dt.Rows.Count & ")"
        Catch ex As Exception
            ' If the query fails, the error is only logged and the run keeps its previous text.
            TORTERIO.LogHandler.LogError(GetType(ucEdit), "Fehler beim Laden der Dokumente", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Collects the control's date boxes into m_DateBoxes so they can be handled as one list. Items
    ''' are appended without clearing first, so a second call adds the same 43 controls again.
    ''' </summary>
    Private Sub FillDateBoxesList()
        m_DateBoxes.Add(elAnlagePruef)
        m_DateBoxes.Add(elAnlageFluchtweg)
        m_DateBoxes.Add(elAnlageFluchtwegRev)
        m_DateBoxes.Add(BlitzschutzPruef)
        m_DateBoxes.Add(BrandVerhuetungSelbstPruef)
        m_DateBoxes.Add(BrandVerhuetungSelbstWar)
        m_DateBoxes.Add(BrandSafe)
        m_DateBoxes.Add(BrandVerhuetungLtgPruef)
        m_DateBoxes.Add(BrandVerhuetungLtgPruef4Jahre)
        m_DateBoxes.Add(BrandVerhuetungLtgPruef2Jahre)
        m_DateBoxes.Add(BrandVerhuetungLtgPruef5Jahre)
        m_DateBoxes.Add(BrandVerhuetungLtgWar)
        m_DateBoxes.Add(BrandVerhuetungSprinklerPruef)
        m_DateBoxes.Add(BrandVerhuetungSprinklerWar)
        m_DateBoxes.Add(WandhydrantPruef)
        m_DateBoxes.Add(WandhydrantPruef4Jahre)
        m_DateBoxes.Add(WandhydrantPruef2Jahre)
        m_DateBoxes.Add(WandhydrantPruef5Jahre)
        m_DateBoxes.Add(WandhydrantWar)
        m_DateBoxes.Add(BrandfallsteuerungPruef)
        m_DateBoxes.Add(BrandfallsteuerungWar)
        m_DateBoxes.Add(FestBRSRauchPruef)
        m_DateBoxes.Add(BrandrauchverduennungPruef)
        m_DateBoxes.Add(BrandrauchverduennungWar)
        m_DateBoxes.Add(RauchableitungsanlagePruef)
        m_DateBoxes.Add(RauchableitungsanlageWar)
        m_DateBoxes.Add(ObjektfunkanlagePruef)
        m_DateBoxes.Add(ObjektfunkanlageWar)
        m_DateBoxes.Add(DruckbelueftungPruef)
        m_DateBoxes.Add(DruckbelueftungWar)
        m_DateBoxes.Add(GasloeschanlagePruef)
        m_DateBoxes.Add(GasloeschanlageWar)
        m_DateBoxes.Add(RauchWaermeAnlagePruef)
        m_DateBoxes.Add(RauchWaermeAnlageWar)
        m_DateBoxes.Add(Feuerloescher)
        m_DateBoxes.Add(TBPruef)
        m_DateBoxes.Add(TFPruef)
        m_DateBoxes.Add(elAnlageNotbeleuchtungPr)
        m_DateBoxes.Add(elAnlageNotbeleuchtungRev)
        m_DateBoxes.Add(BrandschutzklappeWar)
        m_DateBoxes.Add(BREPruef)
        m_DateBoxes.Add(BRERevision)
        m_DateBoxes.Add(STERPruef)
    End Sub

End Class
