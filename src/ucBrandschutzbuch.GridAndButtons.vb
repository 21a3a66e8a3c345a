' Shows the fire-protection-book grid and handles the control's buttons. A click on a grid row is
' dispatched on the row's colBrandTyp value to one of three outcomes: a document view, a
' sub-control hosted in SplitContainer1.Panel2, or an external link. Each hosted sub-control is
' created fresh, kept in a field and wired to its end event; the matching end handler disposes it,
' clears the field and restores the split layout. Cell formatting fills the count column for each
' entry type. The buttons open modal forms for the year selected in cbjahr and then reload the
' affected data. Shared helpers append text, delete and edit columns to a DataGridView.
Partial Public Class ucBrandschutzbuch
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Header clicks (row index -1) and negative column indexes are ignored. In the colDokument
    ''' column only document and browser rows react; in the colBrandEintrag column every known type
    ''' opens its own view. Any exception in a branch is reported through LogHandler.ShowError
    ''' instead of escaping the event.
    ''' </summary>
    Friend Sub dgBrandbuch_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgBrandbuch.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim row = dgBrandbuch.Rows(e.RowIndex)
                If dgBrandbuch.Columns(e.ColumnIndex).Name = "colDokument" Then
                    'Nur bei bestimmten Brandbuchtypen 
                    If row.Cells("colBrandTyp").Value = cDokument OrElse row.Cells("colBrandTyp").Value = cBrowser Then
                        ' Change controls whether adding or uploading is offered, and Delete
                        ' controls whether removing is offered. Both start as True and are only
                        ' narrowed below, never widened again.
                        Dim Change As Boolean = True
                        Dim Delete As Boolean = True
                        ' colDocAnazahl acts as the limit and colDocAnzahlVorh as the present
                        ' count. For example, a limit of 3 with 3 documents present gives 3 <= 3,
                        ' so the message is shown and uploads are disabled, but the documents are
                        ' still opened.
                        If row.Cells("colDocAnazahl").Value <= row.Cells("colDocAnzahlVorh").Value Then

                            MsgBox("Kein Upload mehr möglich. " + ControlChars.NewLine + "Maximale Anzahl der Dokumente erreicht.", MsgBoxStyle.Information)
                            Change = False
                        End If
                        ' Missing write permission or group level 200 removes both rights,
                        ' regardless of the count check above.
                        If Not m_SecPolicyBrandschutzbuch.AllowWrite OrElse m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                            Change = False
                            Delete = False
                        End If
                        ' m_DicDef translates the row's colBrandNr into the argument LoadDokumente
                        ' takes, and LoadDaten always follows in this order.
                        LoadDokumente(m_DicDef(row.Cells("colBrandNr").Value), Change, Delete)
                        LoadDaten()
                    End If
                ElseIf dgBrandbuch.Columns(e.ColumnIndex).Name = "colBrandEintrag" Then
                    If row.Cells("colBrandTyp").Value = cBrowser Then
                        ' Unlike the other embedded views, the browser does not collapse Panel1; a
                        ' splitter distance of 0 shrinks it instead, and BrowserEnde later moves
                        ' the splitter back to Me.Height.
                        SplitContainer1.SplitterDistance = 0
                        ' The cast needs the grid to be bound through a DataRowView; an
                        ' InvalidCastException would land in the Catch below.
                        Dim selRowView = DirectCast(dgBrandbuch.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView)
                        ' A null docid is passed on as 0, otherwise the id is passed as text.
                        If Not IsDBNull(selRowView("docid")) Then
                            m_ucBrowser = New ucBrowser(m_ds, m_BrandbuchId, m_LiegID, m_ObjID, m_pluginmanager, selRowView("docid").ToString)
                        Else
                            m_ucBrowser = New ucBrowser(m_ds, m_BrandbuchId, m_LiegID, m_ObjID, m_pluginmanager, 0)
                        End If
                        ' Controls.Clear only removes the previous view from the panel; disposal
                        ' happens in the matching end handler.
                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucBrowser)
                        m_ucBrowser.Dock = DockStyle.Fill
                        m_ucBrowser.Visible = True
                        ' BrowserEnde releases this instance when the browser raises BrowserEnde.
                        AddHandler m_ucBrowser.BrowserEnde, AddressOf BrowserEnde
                    ElseIf row.Cells("colBrandTyp").Value = cPlan Then
                        ' Collapsing Panel1 lets the plan view fill the whole control; PlanEnde
                        ' uncollapses it again.
                        SplitContainer1.Panel1Collapsed = True
                        ' The year comes from cbjahr.SelectedValue, as in the other year-dependent
                        ' views.
                        m_ucPlan = New ucPlan(m_pluginmanager, m_RKVID, cbjahr.SelectedValue, m_ds)

                        m_ucPlan.Dock = DockStyle.Fill
                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucPlan)
                        m_ucPlan.Visible = True
                        AddHandler m_ucPlan.PlanEnde, AddressOf PlanEnde

                    ElseIf row.Cells("colBrandTyp").Value = cDokument Then
                        ' The rights are computed here the same way as for a click on the
                        ' colDokument column.
                        Dim Change As Boolean = True
                        Dim Delete As Boolean = True
                        'Nur bei bestimmten Brandbuchtypen 
                        If row.Cells("colDocAnazahl").Value <= row.Cells("colDocAnzahlVorh").Value Then

                            MsgBox("Kein Upload mehr möglich. " + ControlChars.NewLine + "Maximale Anzahl der Dokumente erreicht.", MsgBoxStyle.Information)
                            Change = False
                        End If
                        If Not m_SecPolicyBrandschutzbuch.AllowWrite OrElse m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                            Change = False
                            Delete = False
                        End If
                        LoadDokumente(m_DicDef(row.Cells("colBrandNr").Value), Change, Delete)
                        LoadDaten()

                    ElseIf row.Cells("colBrandTyp").Value = cUebung Then
                        SplitContainer1.Panel1Collapsed = True
                        'Brandschutzübung hat keine Id! Rkv_Id und Nr reichen zur Identifikatiion aus
                        m_ucUebung = New ucUebung(m_ds, row.Cells("colBrandbuch").Value, cbjahr.SelectedValue, m_pluginmanager, m_RKVID)

                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucUebung)
                        m_ucUebung.Dock = DockStyle.Fill
                        m_ucUebung.Visible = True
                        AddHandler m_ucUebung.UebungEnde, AddressOf UebungEnde

                    ElseIf row.Cells("colBrandTyp").Value = cEigen Then
                        SplitContainer1.Panel1Collapsed = True
                        ' The self-check view gets the same arguments as the tour view, in the
                        ' same order.
                        m_ucEigenkontrolle = New ucEigenkontrolle(m_ds, m_BrandbuchId, cbjahr.SelectedValue, m_RKVID, m_pluginmanager, m_ObjID)

                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucEigenkontrolle)
                        m_ucEigenkontrolle.Dock = DockStyle.Fill
                        m_ucEigenkontrolle.Visible = True
                        AddHandler m_ucEigenkontrolle.EigenkontrolleEnde, AddressOf EigenkontrolleEnde

                    ElseIf row.Cells("colBrandTyp").Value = cRundgang Then
                        SplitContainer1.Panel1Collapsed = True
                        m_ucRundgang = New ucRundgang(m_ds, m_BrandbuchId, cbjahr.SelectedValue, m_RKVID, m_pluginmanager, m_ObjID)

                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucRundgang)
                        m_ucRundgang.Dock = DockStyle.Fill
                        m_ucRundgang.Visible = True

                        AddHandler m_ucRundgang.RundgangEnde, AddressOf RundgangEnde

                    ElseIf row.Cells("colBrandTyp").Value = cExterneInfo Then

                        SplitContainer1.Panel1Collapsed = True
                        ' The text of the clicked colBrandEintrag cell and m_brandAutoID are
                        ' passed along with the book id.
                        m_ucExterneInfo = New ucExterneBrandschutz(m_ds, m_BrandbuchId, m_brandAutoID, m_RKVID, m_pluginmanager, dgBrandbuch.Rows(e.RowIndex).Cells("colBrandEintrag").Value)

                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucExterneInfo)
                        m_ucExterneInfo.Dock = DockStyle.Fill
                        m_ucExterneInfo.Visible = True

                        AddHandler m_ucExterneInfo.ExterneInfoEnde, AddressOf ExternEnde
                    ElseIf row.Cells("colBrandTyp").Value = cDokumentBrandschutz Then
                        'Dokument-Fenster für Brandschutzbuch
                        Dim Change As Boolean = True
                        Dim Delete As Boolean = True
                        ' Change and Delete feed ShowAddLink and ShowEntfernenColumn of the dialog
                        ' below.
                        If Not m_SecPolicyBrandschutzbuch.AllowWrite OrElse m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                            Change = False
                            Delete = False
                        End If
                        ' Two policies are read: one tied to m_RKVID and one general. The dialog's
                        ' write flag uses Or, so it is True if either one allows writing; for
                        ' example, project denied and general allowed gives a writable dialog.
                        Dim objdocSecPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("Brandschutz", m_RKVID)
                        Dim docSecPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")

                        ' The assignment key joins m_RKVID and m_ObjID with a hyphen; for example,
                        ' 12 and 7 give "12-7". The server settings are read by property key when
                        ' the dialog is created.
                        Dim frm = New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_pluginmanager, m_DocCatID, TORTERIO.BLL.DRARALIO.calvotoModuls.calvotoBrandschutz, m_RKVID & "-" & m_ObjID, (objdocSecPolicy.AllowWrite Or docSecPolicy.AllowWrite)) With {
                            .DocServerPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente"),
                            .DocServerVerifyPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify"),
                            .DocServerTimeOut = TORTERIO.PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120),
                            .DocServerUse = TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True),
                            .ShowAddLink = Change,
                            .ShowEntfernenColumn = Delete,
                            .DocAssignType = TORTERIO.BLL.Documents.DocumentAssignType.Brandschutzbuch
                        }
                        ' ShowDialog forms are not disposed when they close, so Dispose is called
                        ' explicitly. Unlike the document-type branch, no LoadDaten follows here.
                        frm.ShowDialog()
                        frm.Dispose()
                    ElseIf row.Cells("colBrandTyp").Value = cVeranstaltungsbuch Then
                        SplitContainer1.Panel1Collapsed = True
                        ' This view receives the security policy object itself rather than derived
                        ' Change or Delete flags.
                        m_ucVeranstaltungsbuch = New ucVeranstaltungsbuch(m_ds, m_RKVID, cbjahr.SelectedValue, m_pluginmanager, m_SecPolicyBrandschutzbuch)

                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucVeranstaltungsbuch)
                        m_ucVeranstaltungsbuch.Dock = DockStyle.Fill
                        m_ucVeranstaltungsbuch.Visible = True

                        AddHandler m_ucVeranstaltungsbuch.VeranstaltungsbuchEnde, AddressOf VeranstaltungsbuchEnde
                    ElseIf row.Cells("colBrandTyp").Value = cFreigabeschein Then
                        SplitContainer1.Panel1Collapsed = True
                        ' The permit overview is keyed by the row's colAutoID and the selected
                        ' year.
                        m_ucFreigabeUebersicht = New ucFreigabescheinUebersicht(m_ds, row.Cells("colAutoID").Value, m_RKVID, cbjahr.SelectedValue)

                        SplitContainer1.Panel2.Controls.Clear()
                        SplitContainer1.Panel2.Controls.Add(m_ucFreigabeUebersicht)
                        m_ucFreigabeUebersicht.Dock = DockStyle.Fill
                        m_ucFreigabeUebersicht.Visible = True

                        AddHandler m_ucFreigabeUebersicht.FreigabescheinUebersichtEnde, AddressOf FreigabescheinUebersichtEnde
                    ElseIf row.Cells("colBrandTyp").Value = cLink Then
                        ' cLink serves both as a type value and as the column name read from the
                        ' result. Only the first row is used, and a table that is Nothing or empty
                        ' skips the loop.
                        Dim tablue = Dblayer.GetLinkFromBrandschutzbuch(m_ds, m_RKVID)
                        Dim obj As Object
                        If tablue?.Rows.Count > 0 Then
                            For Each datar As DataRow In tablue.Rows
                                obj = datar(cLink)
                                Exit For
                            Next
                        End If
                        If obj <> "" Then
                            ' "&editobj=" plus m_RKVID is appended to the stored value; for
                            ' example, "x?a=1" becomes "x?a=1&editobj=12". Process.Start hands the
                            ' result to the shell's default handler.
                            obj = obj & "&editobj=" & m_RKVID
                            Process.Start(obj)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Laden " + ControlChars.NewLine + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' CellFormatting is raised for each cell as it is displayed, so the Dblayer lookups below run
    ''' again on every repaint of the count column.
    ''' </summary>
    Private Sub dgBrandbuch_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgBrandbuch.CellFormatting
        Dim switch As String
        Try
            If dgBrandbuch.Columns(e.ColumnIndex).Name = "colDokument" Then
                ' Document and browser rows show "Dokumente" only to users without write
                ' permission, otherwise they keep their bound value; all other types show an empty
                ' cell.
                If dgBrandbuch.Rows(e.RowIndex).Cells("colBrandTyp").Value = cDokument OrElse dgBrandbuch.Rows(e.RowIndex).Cells("colBrandTyp").Value = cBrowser Then
                    If Not m_SecPolicyBrandschutzbuch.AllowWrite Then
                        e.Value = "Dokumente"
                    End If
                Else
                    e.Value = ""
                End If

            ElseIf dgBrandbuch.Columns(e.ColumnIndex).Name = "colDocAnzahlVorh" Then
                ' The type value is read into a String so Select Case can compare it with the type
                ' constants.
                switch = dgBrandbuch.Rows(e.RowIndex).Cells("colBrandTyp").Value
                Select Case switch
                    Case cDokument
                        ' The column shows the limit and then the present count in brackets; for
                        ' example, a limit of 5 with 2 present displays "5  (2)".
                        e.Value = dgBrandbuch.Rows(e.RowIndex).Cells("colDocAnazahl").Value & "  (" & dgBrandbuch.Rows(e.RowIndex).Cells("colDocAnzahlVorh").Value & ")"
                    Case cBrowser
                        e.Value = dgBrandbuch.Rows(e.RowIndex).Cells("colDocAnazahl").Value & "  (" & dgBrandbuch.Rows(e.RowIndex).Cells("colDocAnzahlVorh").Value & ")"
                    Case cPlan
                        m_IDX = 0
                        e.Value = ""
                    Case cEigen
                        ' The self-check, exercise, tour and external rows show summary text
                        ' queried for m_RKVID and the selected year, instead of a document count.
                        e.Value = Dblayer.GetInfoEigenkontrollen(m_ds, m_RKVID, cbjahr.SelectedValue)
                    Case cUebung
                        e.Value = Dblayer.GetInfoUebung(m_ds, m_RKVID, cbjahr.SelectedValue)
                    Case cRundgang
                        e.Value = Dblayer.GetInfoRundgang(m_ds, m_RKVID, cbjahr.SelectedValue)
                    Case cExterneInfo
                        e.Value = Dblayer.GetInfoExterneInfo(m_ds, m_RKVID, cbjahr.SelectedValue)
                    Case Else
                        e.Value = ""
                End Select
            ElseIf dgBrandbuch.Columns(e.ColumnIndex).Name = "colBrandEintrag" Then
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Formatieren der Tabelle", ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closing is left to whoever handles BrandschutzEnde; the control does nothing else
        ' itself.
        RaiseEvent BrandschutzEnde(Me, New EventArgs)
    End Sub

    Private Sub cmdEigenkontrolle_Click(sender As Object, e As EventArgs) Handles cmdEigenkontrolle.Click
        Try
            Dim FEigen = New FEigenkontrolledef(m_ds, m_BrandbuchId, cbjahr.SelectedValue, m_RKVID)
            ' A form wider than the primary screen is shrunk to the screen width minus 50; for
            ' example, a 1400 wide form on a 1280 wide screen becomes 1230.
            If Screen.PrimaryScreen.Bounds.Width < FEigen.Width Then
                FEigen.Width = Screen.PrimaryScreen.Bounds.Width - 50
            End If
            FEigen.Text = "Eigenkontrolle Brandschutzbuch " & cbjahr.SelectedValue
            FEigen.StartPosition = FormStartPosition.CenterParent
            FEigen.ShowDialog()
            FEigen.Dispose()
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen des Fensters." + ex.Message)
        End Try
    End Sub

    Private Sub cmdAddBrandbuch_Click(sender As Object, e As EventArgs) Handles cmdAddBrandbuch.Click
        Dim newID As Integer
        Try
            ' The grid is reloaded only when the insert reports success.
            If Dblayer.InsertBrandschutzbuch(m_ds, m_RKVID, cbjahr.SelectedValue, newID) Then
                LoadDaten()
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Daten." + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        ' cmdCopyJahr reads m_CopyJahr rather than taking a parameter, so the field must be set
        ' before the call.
        m_CopyJahr = cbjahr.SelectedValue
        cmdCopyJahr()
    End Sub

    Private Sub cmdCopyJahr()
        Try
            Dim FCopy = New FBrandschutzbuchKopieren(m_ds, m_CopyJahr, m_RKVID, m_BrandbuchId)
            FCopy.StartPosition = FormStartPosition.CenterParent
            FCopy.ShowDialog()
            FCopy.Dispose()
            ' Both reloads run after the dialog closes, whatever the user did in it.
            LoadDaten()
            LoadBerechtigung()
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen des Fensters." + ex.Message)
        End Try
    End Sub

    Private Sub cmdVorgesetzter_Click(sender As Object, e As EventArgs) Handles cmdVorgesetzter.Click
        Try
            Dim frmVorgesetzter = New FVorgesetzter(m_ds, m_RKVID, cbjahr.SelectedValue, m_ObjID)
            frmVorgesetzter.StartPosition = FormStartPosition.CenterParent
            frmVorgesetzter.ShowDialog()
            frmVorgesetzter.Dispose()
            ' The label is rebuilt after the dialog so newly confirmed quarters appear.
            LoadVorgesetzterLabel()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Quittieren des Vorgesetzten " + ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadVorgesetzterLabel()
        Try
            Dim strsql As String
            ' Single quotes are doubled inside the literals, and & "" turns a Nothing value into
            ' an empty string. Sorting by quartal makes the label list quarters in ascending
            ' order.
            strsql = "select * from T_Brandschutzbuch_EigenkontrolleVorgesetzter where rkv_id='" & Replace(m_RKVID & "", "'", "''") & "' and jahr='" & Replace(cbjahr.SelectedValue & "", "'", "''") & "' order by quartal "
            Dim tb = m_ds.RunQuery(strsql)
            Dim quartal As String = ""
            For Each datar As DataRow In tb.Rows
                quartal = quartal & datar("quartal") & ","
            Next
            ' Rows 1 and 3 build "1,3," and become "1,3"; no rows leave nothing after the colon.
            quartal = quartal.TrimEnd(",")
            lbVorgesetzter.Text = "Quittierte Quartale (Vorgesetzter): " & quartal
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " + ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' vbYesNo Or MsgBoxStyle.Question combines the button set and the icon into one style
            ' value.
            If MsgBox("Wollen Sie das Brandschutzbuch wirklich löschen?" & ControlChars.NewLine & "Es werden alle dazugehörigen Daten(Eigenkontrollen,Rundgänge,Mängel,..) gelöscht", vbYesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                If Dblayer.DeleteBrandschutzbuch(m_ds, m_RKVID, cbjahr.SelectedValue) Then
                    MsgBox("Löschen erfolgreich", MsgBoxStyle.Information)
                End If
                ' The reload runs even when the delete returns False. Exceptions here are only
                ' logged with LogError, with no message shown.
                LoadDaten()
                LoadBerechtigung()
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(ucBrandschutzbuch), ex.Message, ex)
        End Try
    End Sub

    Private Sub BrowserEnde(sender As Object, e As EventArgs)
        m_ucBrowser.Dispose()
        m_ucBrowser = Nothing
        ' This reverses the splitter distance of 0 set when the browser opened.
        SplitContainer1.SplitterDistance = Me.Height
    End Sub


    ''' <summary>
    ''' Each end handler disposes its view and sets the field to Nothing, so the next click creates
    ''' a new instance, then shows the list panel again.
    ''' </summary>
    Private Sub PlanEnde(sender As Object, e As EventArgs)
        m_ucPlan.Dispose()
        m_ucPlan = Nothing
        SplitContainer1.Panel1Collapsed = False
    End Sub

    Private Sub DokumentEnde(sender As Object, e As EventArgs)
        m_ucDokument.Dispose()
        m_ucDokument = Nothing
        SplitContainer1.SplitterDistance = Me.Height
    End Sub

    Private Sub UebungEnde(sender As Object, e As EventArgs)
        m_ucUebung.Dispose()
        m_ucUebung = Nothing
        SplitContainer1.Panel1Collapsed = False
    End Sub

    Private Sub EigenkontrolleEnde(sender As Object, e As EventArgs)
        m_ucEigenkontrolle.Dispose()
        m_ucEigenkontrolle = Nothing
        SplitContainer1.Panel1Collapsed = False
    End Sub

    Private Sub RundgangEnde(sender As Object, e As EventArgs)
        m_ucRundgang.Dispose()
        m_ucRundgang = Nothing
        SplitContainer1.Panel1Collapsed = False

    End Sub

    Private Sub ExternEnde(sender As Object, e As EventArgs)
        m_ucExterneInfo.Dispose()
        m_ucExterneInfo = Nothing
        SplitContainer1.Panel1Collapsed = False

    End Sub

    Private Sub VeranstaltungsbuchEnde(sender As Object, e As EventArgs)
        m_ucVeranstaltungsbuch.Dispose()
        m_ucVeranstaltungsbuch = Nothing
        SplitContainer1.Panel1Collapsed = False

    End Sub

    Private Sub FreigabescheinUebersichtEnde(sender As Object, e As EventArgs)
        m_ucFreigabeUebersicht.Dispose()
        m_ucFreigabeUebersicht = Nothing
        SplitContainer1.Panel1Collapsed = False

    End Sub

    ''' <summary>
    ''' The column is appended after any existing ones. A format such as "N2" is applied only when
    ''' FormatStyle is non-empty, and alignment defaults to MiddleLeft.
    ''' </summary>
    Shared Sub AddTextboxColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Datenfeldname As String, maxlenght As Integer, Spaltenbreite As Integer, Optional auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyread As Boolean = False, Optional Visible As Boolean = True, Optional FormatStyle As String = "", Optional Ausrichtung As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
        Dim TboxColumn As New DataGridViewTextBoxColumn
        TboxColumn.MaxInputLength = maxlenght
        TboxColumn.Width = Spaltenbreite
        TboxColumn.Name = Spaltenname
        TboxColumn.HeaderText = Headertext
        TboxColumn.DataPropertyName = Datenfeldname
        TboxColumn.AutoSizeMode = auffuellen
        TboxColumn.ReadOnly = onlyread
        TboxColumn.Visible = Visible
        If FormatStyle <> String.Empty Then
            TboxColumn.DefaultCellStyle.Format = FormatStyle
        End If
        TboxColumn.DefaultCellStyle.Alignment = Ausrichtung
        dg.Columns.Add(TboxColumn)
    End Sub

    ''' <summary>
    ''' The fixed name colDelete lets click handlers recognise the icon column by name; it is 30
    ''' wide with an empty header.
    ''' </summary>
    Shared Sub dgAddDeleteColumn(dg As DataGridView)
        Dim ImageColumn = New DataGridViewImageColumn
        ImageColumn.Image = My.Resources.i_del
        ImageColumn.Name = "colDelete"
        ImageColumn.Width = 30
        ImageColumn.HeaderText = ""
        dg.Columns.Add(ImageColumn)
    End Sub

    ''' <summary>
    ''' This builds the same kind of icon column as the delete helper, but with the edit image and
    ''' the name colEdit.
    ''' </summary>
    Shared Sub dgAddEditColumn(dg As DataGridView)
        Dim ImageColumn = New DataGridViewImageColumn
        ImageColumn.Image = My.Resources.i_edit
        ImageColumn.Name = "colEdit"
        ImageColumn.Width = 30
        ImageColumn.HeaderText = ""
        dg.Columns.Add(ImageColumn)
    End Sub

End Class
