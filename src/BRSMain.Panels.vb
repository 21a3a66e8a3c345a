Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports DRARALIOSecure
Imports System.ComponentModel
Imports TORTERIO.PlugInLib
Imports TORTERIO.LogHandler
Imports TORTERIO.BLL.PM.Parameters
Imports System.Windows.Forms.Integration

Partial Public Class BRSMain
    Inherits AbstractPlugInUC

    ''' <summary>
    ''' Handles clicks on the grid's action columns: the image column opens the edit panel, the
    ''' delete column removes the entry after confirmation, the select column toggles its checkbox,
    ''' and the Brandschutzbuch column opens the book panel. Any exception raised while handling the
    ''' click is swallowed.
    ''' </summary>
    Private Sub dgBrand_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgBrand.CellContentClick
        Try
            ' Negative indexes come from clicks on the column header or the row header, so those
            ' clicks are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim colName As String = dgBrand.Columns(e.ColumnIndex).Name
                If colName = colImageBrandschutz.Name Then
                    Dim row As DataGridViewRow = dgBrand.Rows(e.RowIndex)
                    ' The clicked entry's id and the first visible grid row are stored in these
                    ' fields before the list panel is replaced.
                    m_LastSelected_BRSId = row.Cells(colAutoID.Name).Value
                    m_FirstVisibleRowIndex = dgBrand.FirstDisplayedScrollingRowIndex
                    Dim liegid As String
                    ' DBNull ids are passed on as empty strings, because the panels take the ids
                    ' as String.
                    If row.Cells(colLIEGID.Name).Value Is DBNull.Value Then
                        liegid = ""
                    Else
                        liegid = row.Cells(colLIEGID.Name).Value
                    End If
                    Dim tobjektid As String
                    If row.Cells(colObjId.Name).Value Is DBNull.Value Then
                        tobjektid = ""
                    Else
                        tobjektid = row.Cells(colObjId.Name).Value
                    End If
                    SelectActivePanel(ProvidedName, row.Cells(colAutoID.Name).Value, "bearbeiten", liegid, tobjektid)
                ElseIf colName = colDelete.Name Then
                    ' Nothing is deleted unless the user answers Yes.
                    If MsgBox("Wollen Sie den Datensatz wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim rowItem As DataGridViewRow = dgBrand.Rows(e.RowIndex)
                        ' The result has three cases. An empty string means the delete succeeded.
                        ' Non-empty text names the "LIEGID-ObjektID" that still has books.
                        Dim rt As String = DelteSelectedRow(rowItem)
                        If rt <> "" Then
                            MsgBox("Bitte entfernen Sie zuerst alle dazugehörigen Brandschutzbücher - " & rt, MsgBoxStyle.Information)
                        ElseIf rt IsNot Nothing Then ' Nothing: the delete failed and its error was shown
                            MsgBox("Der Eintrag wurde erfolgreich gelöscht")
                        End If
                    End If
                ElseIf colName = colSelect.Name Then
                    Dim dgvCheckCol As DataGridViewCheckBoxCell = dgBrand.Rows.Item(e.RowIndex).Cells(colSelect.Name)
                    ' The cell's FormattedValue is read as a Boolean and inverted, so a cell
                    ' without a value yet becomes checked on its first click.
                    dgvCheckCol.Value = Not CBool(dgvCheckCol.FormattedValue)
                ElseIf colName = colBrandschutzbuch.Name Then
                    Dim row As DataGridViewRow = dgBrand.Rows(e.RowIndex)
                    m_LastSelected_BRSId = row.Cells(colAutoID.Name).Value
                    m_FirstVisibleRowIndex = dgBrand.FirstDisplayedScrollingRowIndex
                    Dim liegid As String
                    If row.Cells(colLIEGID.Name).Value Is DBNull.Value Then
                        liegid = ""
                    Else
                        liegid = row.Cells(colLIEGID.Name).Value
                    End If
                    Dim tobjektid As String
                    If row.Cells(colObjId.Name).Value Is DBNull.Value Then
                        tobjektid = ""
                    Else
                        tobjektid = row.Cells(colObjId.Name).Value
                    End If
                    ' This branch is the same as the image branch except that the status passed is
                    ' PMBereich. SelectActivePanel therefore opens ucBrandschutzbuch instead of
                    ' the WPF edit view.
                    SelectActivePanel(ProvidedName, row.Cells(colAutoID.Name).Value, PMBereich, liegid, tobjektid)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the entry behind Row only when no Brandschutzbuch references it. It returns "" on
    ''' success and the blocking id text when books exist. After a failure it rolls back, shows an
    ''' error and ends without a Return, so the result is Nothing.
    ''' </summary>
    Private Function DelteSelectedRow(ByVal Row As DataGridViewRow) As String
        ' The book key is built as LIEGID, a dash and the object id. For example, LIEGID "123456"
        ' and object "001" give "123456-001", which is the layout addRundgangToDGV splits apart.
        Dim sSelect As String = "select * from t_brandschutzbuch where rkv_id like '" & SqlTextLiteral(Row.Cells(colLIEGID.Name).Value) & "-" & SqlTextLiteral(Row.Cells(colObjId.Name).Value) & "'"
        Dim dtBSB As DataTable = m_datasource.RunQuery(sSelect)
        ' Any matching book row blocks the delete.
        If dtBSB.Rows.Count = 0 Then
            Dim trans As System.Data.Common.DbTransaction = Nothing
            Try
                m_datasource.OpenConnection()
                ' The transaction is started on the connection opened just above. comD is attached
                ' to it so that the entry delete is undone when a later step throws.
                trans = m_datasource.Connection.BeginTransaction()
                Dim comD As System.Data.Common.DbCommand = m_datasource.Connection.CreateCommand()
                Dim Query As String = "delete from t_brandschutz where auto_id=" & Row.Cells(colAutoID.Name).Value
                comD.CommandText = Query
                comD.Transaction = trans
                comD.ExecuteNonQuery()
                ' The entry's appointment values and its training rows are removed after the main
                ' row and before Commit. An exception in either step reaches the Rollback below.
                FMTerminLayer.DeleteDateValues(m_datasource, ProvidedName, Row.Cells(colAutoID.Name).Value)
                Dim sdel As String = "delete from t_brandschutz_schulung where brs_autoid = " & Row.Cells(colAutoID.Name).Value
                m_datasource.ExcecuteNonQuery(sdel)
                trans.Commit()
                ' The grid row is removed only after Commit, so the grid still shows the entry if
                ' the delete failed.
                dgBrand.Rows.Remove(Row)
                comD.Dispose()
                comD = Nothing
                m_datasource.CloseConnection()

                Return ""
            Catch ex As Exception
                If trans IsNot Nothing Then
                    trans.Rollback()
                End If
                If m_datasource IsNot Nothing Then
                    m_datasource.CloseConnection()
                End If
                MsgBox("Fehler beim Löschen des Datensatzes!", MsgBoxStyle.Critical, "Fehler...")
            Finally

            End Try
        Else
            ' Books exist, so nothing is deleted and the caller gets the key, e.g. "123456-001",
            ' for its message.
            Return Row.Cells(colLIEGID.Name).Value & "-" & Row.Cells(colObjId.Name).Value
        End If
    End Function
    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL text. For example, O'Brien
    ''' becomes O''Brien. A value of Nothing becomes an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function SqlTextLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    Private Sub dgBrand_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgBrand.RowHeaderMouseClick

    End Sub
    ''' <summary>
    ''' Replaces the text of three status columns with icons taken from the bound DataRowView. If
    ''' formatting throws, the cell falls back to the blank image and the error is logged.
    ''' </summary>
    Private Sub dgBrand_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgBrand.CellFormatting
        Try
            Dim DataRowView As DataRowView = dgBrand.Rows(e.RowIndex).DataBoundItem
            If dgBrand.Columns(e.ColumnIndex).Name = "colBSBVorh" Then
                ' A positive cntBSB shows the Zuweisungen icon. Zero or DBNull shows the blank
                ' image.
                If Not IsDBNull(DataRowView("cntBSB")) Then
                    If DataRowView("cntBSB") > 0 Then
                        e.Value = My.Resources.Zuweisungen
                    Else
                        e.Value = My.Resources.blank_gif
                    End If
                Else
                    e.Value = My.Resources.blank_gif
                End If
            End If

            If dgBrand.Columns(e.ColumnIndex).Name = "colMangel" Then
                If (Not IsDBNull(DataRowView("countOffeneMangel"))) AndAlso (Not IsDBNull(DataRowView("countOffeneMangelAlleObjekte"))) Then

                    ' An open defect on this object or across all objects turns the icon red.
                    ' Without open defects it is green only when defects exist at all, otherwise
                    ' blank. Both open counts must be non-null to reach this check.
                    If (DataRowView("countOffeneMangel") > 0) OrElse (DataRowView("countOffeneMangelAlleObjekte") > 0) Then
                        e.Value = My.Resources.red
                    ElseIf DataRowView("CountOffeneMangel") = 0 Then
                        If DataRowView("countMangel") > 0 Then
                            e.Value = My.Resources.green
                        Else
                            e.Value = My.Resources.blank_gif
                        End If
                    End If
                End If
            End If
            If dgBrand.Columns(e.ColumnIndex).Name = "colMangel_RG" Then
                ' The round columns exist only after addRundgangToDGV has merged them into the
                ' table, so this check keeps the lookup from failing when rounds are off.
                If DataRowView.Row.Table.Columns.Contains("countMangelRundgangOverView") Then
                    If Not IsDBNull(DataRowView("countMangelRundgangOverView")) Then
                        Dim countMangel_RG As String = If(IsDBNull(DataRowView("countMangelRundgangOverView")), "", DataRowView("countMangelRundgangOverView"))
                        ' This parses the "total (open)" text written by addRundgangToDGV. For
                        ' example, "4 (1)" splits into "4" and "1)". Trimming gives an open count
                        ' of 1, so the icon is red. "3 (0)" gives green and "0 (0)" gives blank.
                        Dim trenner() As String = countMangel_RG.Split(New String() {" ("}, StringSplitOptions.RemoveEmptyEntries)
                        Dim countMangelRG_gesamt As Integer = Integer.Parse(trenner(0))
                        Dim countMangelRG_offen As Integer = Integer.Parse(trenner(1).Trim(")"c))
                        If countMangelRG_offen > 0 Then
                            e.Value = My.Resources.red
                        ElseIf countMangelRG_offen = 0 Then
                            If countMangelRG_gesamt > 0 Then
                                e.Value = My.Resources.green
                            Else
                                e.Value = My.Resources.blank_gif
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            e.Value = My.Resources.blank_gif
            LogError(Me.GetType, String.Format("Fehler beim formatieren von {0}.", dgBrand.Columns(e.ColumnIndex).Name))
        End Try
    End Sub
    ''' <summary>
    ''' Switches panMain from the list to a detail panel chosen by status. "bearbeiten" uses the WPF
    ''' host, "neu" uses BrsAuswahl, and PMBereich uses ucBrandschutzbuch. Each panel's end event
    ''' leads back to the list through one of the handlers below. Layout stays suspended until every
    ''' control has been added.
    ''' </summary>
    Private Sub SelectActivePanel(ByVal Name As String, ByVal autoID As String, ByVal status As String, ByVal liegid As String, ByVal objektId As String)
        SuspendLayout()
        If Name = ProvidedName Then
            panBrand.Visible = False
            If status = "bearbeiten" Then
                ' ElementHost1 is reused across edits, so it is added to panMain only once.
                If Not panMain.Controls.Contains(ElementHost1) Then
                    panMain.Controls.Add(ElementHost1)
                End If
                ElementHost1.Dock = DockStyle.Fill
                ElementHost1.Visible = True
                Try
                    ShowBrsEdit(autoID, status, liegid, objektId)
                Catch ex As TypeLoadException
                    ' No WPF here (Mono): the edit view can't open; back to the list, as when it is closed.
                    ShowError(GetType(BRSMain), "Die Bearbeitungsansicht (WPF) kann hier nicht geöffnet werden.", ex)
                    BrsEditFinalized(Me, EventArgs.Empty)
                End Try
            ElseIf status = "neu" Then
                ' A new selection control is created on each call. BrsAuswahlFinalized disposes it
                ' and clears the field.
                m_BrsAuswahl = New BrsAuswahl(autoID, m_datasource, status, liegid)
                m_BrsAuswahl.Dock = DockStyle.Fill
                panMain.Controls.Add(m_BrsAuswahl)
                AddHandler m_BrsAuswahl.editfinalized, AddressOf BrsAuswahlFinalized
            ElseIf status = PMBereich Then
                ' A new book control is created on each call. BrsBrandschutzbuchEnde disposes it
                ' and clears the field.
                m_BrsBrandBuch = New ucBrandschutzbuch(m_datasource, PlugInManager, autoID, liegid, objektId)
                panMain.Controls.Add(m_BrsBrandBuch)
                m_BrsBrandBuch.Dock = DockStyle.Fill
                m_BrsBrandBuch.Visible = True
                AddHandler m_BrsBrandBuch.BrandschutzEnde, AddressOf BrsBrandschutzbuchEnde
            End If
        End If
        ResumeLayout()
    End Sub
    ''' <summary>
    ''' Puts the WPF edit view of the entry into ElementHost1. Kept apart from SelectActivePanel, because a method
    ''' naming a WPF type cannot be compiled where WPF is missing (Mono), and the other panels must still open.
    ''' </summary>
    Private Sub ShowBrsEdit(ByVal autoID As String, ByVal status As String, ByVal liegid As String, ByVal objektId As String)
        Dim _BrsEdit As New ucEdit(autoID, m_datasource, PlugInManager, status, liegid, objektId)
        _BrsEdit.Height = 400
        _BrsEdit.Width = 300
        ElementHost1.Child = _BrsEdit
        AddHandler _BrsEdit.editfinalized, AddressOf BrsEditFinalized
    End Sub
    ''' <summary>
    ''' Runs when the WPF edit view finishes. It shows the list again, reloads it from the database
    ''' and hides the host.
    ''' </summary>
    Private Sub BrsEditFinalized(ByVal sender As Object, ByVal e As System.EventArgs)
        panBrand.Visible = True
        FillBrandList(True)
        ElementHost1.Visible = False
        ' Reloading the list drops the active filter, so the filter is applied again and its count
        ' refreshed when the filter box is checked.
        If chkFilter.Checked Then
            Dim nCnt As Integer = FillLiegListFilter()
            lblFilterCount.Text = nCnt & " Brandschutzeinträge gefiltert."
        End If
    End Sub
    Private Sub BrsAuswahlFinalized(ByVal sender As Object, ByVal e As System.EventArgs)
        ' On OK, the chosen id, LIEGID and object id are copied to locals before Dispose. The
        ' entry then goes straight into the edit view. Any other result returns to the refreshed
        ' list.
        If m_BrsAuswahl.result = DialogResult.OK Then
            Dim _autoid As Integer = m_BrsAuswahl.autoid
            Dim _liegid As String = m_BrsAuswahl.liegid
            Dim tobjektid As String = m_BrsAuswahl.tObjektId
            m_BrsAuswahl.Dispose()
            m_BrsAuswahl = Nothing
            SelectActivePanel(ProvidedName, _autoid, "bearbeiten", _liegid, tobjektid)
        Else
            m_BrsAuswahl.Dispose()
            m_BrsAuswahl = Nothing
            panBrand.Visible = True
            FillBrandList(True)
        End If
    End Sub
    ''' <summary>
    ''' Runs when the book panel ends. It does the same list refresh and filter reapply as
    ''' BrsEditFinalized, and it also disposes the book control.
    ''' </summary>
    Private Sub BrsBrandschutzbuchEnde(ByVal sender As Object, ByVal e As System.EventArgs)
        panBrand.Visible = True
        FillBrandList(True)
        ElementHost1.Visible = False
        If m_BrsBrandBuch IsNot Nothing Then
            m_BrsBrandBuch.Dispose()
        End If
        m_BrsBrandBuch = Nothing
        If chkFilter.Checked Then
            Dim nCnt As Integer = FillLiegListFilter()
            lblFilterCount.Text = nCnt & " Brandschutzeinträge gefiltert."
        End If
    End Sub
    ''' <summary>
    ''' Any item of this menu starts a new entry. The menu is hidden first so it does not stay open
    ''' over the new panel.
    ''' </summary>
    Private Sub cmnuBrs_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmnuBrs.ItemClicked
        cmnuBrs.Hide()
        ' The new entry starts with autoID 0, LIEGID "0" and no object id, so BrsAuswahl receives
        ' no existing entry.
        SelectActivePanel(ProvidedName, 0, "neu", 0, "")
    End Sub
    ''' <summary>
    ''' Opens the dialog for creating missing object ids modally. Once it closes, the round counts
    ''' are recomputed on the current table and the grid is refilled, without reloading the list
    ''' query.
    ''' </summary>
    Private Sub cmnuFehlendeLiegenschaften_Click(sender As Object, e As EventArgs) Handles cmnuFehlendeLiegenschaften.Click
        Try
            Dim dFehlendeObjIDS As New FFehlendeObjIDsAnlegen(m_datasource)
            dFehlendeObjIDS.StartPosition = FormStartPosition.CenterParent
            dFehlendeObjIDS.ShowDialog()
            'DGV neu befüllen
            m_dt = addRundgangToDGV(m_dt)
            DataGridViewServiceProvider.Fill(dgBrand, m_dt)
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), String.Concat("Fehler beim Menü ", ex.Message), ex)
        End Try
    End Sub
    Private Sub cmnProzCancel_Click(sender As Object, e As EventArgs) Handles cmnProzCancel.Click
        Try
            ' Nothing is deleted unless the user answers Yes.
            If MsgBox("Wollen Sie die Prozesse (manuelle Brandmeldeanlage) Then löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Only appointments with one of the two names BrandverhuetungManPruef or
                ' BrandverhuetungManWar are selected.
                Dim Query As String = "Select * from t_fm_termine " & vbNewLine
                Query += "where (tername='BrandverhuetungManPruef' or tername='BrandverhuetungManWar') " & vbNewLine
                Dim dt As DataTable = m_datasource.RunQuery(Query)
                If dt.Rows.Count > 0 Then
                    For Each Row As DataRow In dt.Rows
                        ' Each appointment is deleted by its id. The appointment data is then sent
                        ' to HandleTerminEvent as a Termin with its completion, first and reminder
                        ' dates set to empty text.
                        Dim s As String = "delete from  t_fm_termine where id=" & Row("id")
                        m_datasource.ExcecuteNonQuery(s)
                        Dim myTermin As New Termin(String.Empty, Row("terbeschreibung"), ProvidedName, Row("tername"), Row("zuid"), Row("zuidtext"))
                        myTermin.ErledigungsDT = ""
                        myTermin.Datum1 = ""
                        myTermin.ErinnerungsDT = ""
                        FMTerminLayer.HandleTerminEvent(m_datasource, myTermin, DRARALIOSecurityProvider.CurrentUser.ID)
                    Next
                    MsgBox("Prozesse gelöscht", MsgBoxStyle.Information)
                Else
                    MsgBox("Keine Termine/Prozesse vorhanden", MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnEigenkontrollencreate_Click(sender As Object, e As EventArgs) Handles cmnEigenkontrollencreate.Click
        Dim form As FEigenkontrollenCreateCopy = New FEigenkontrollenCreateCopy(m_datasource)
        form.StartPosition = FormStartPosition.CenterParent
        form.ShowDialog()
    End Sub
    Private Sub cmnuDatenuebernahme_Click(sender As Object, e As EventArgs) Handles cmnuDatenuebernahme.Click
        Try
            Dim form = New FDatenuebernahme(m_datasource)
            form.StartPosition = FormStartPosition.CenterParent
            form.Show()
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The management menu opens only for users with write permission on the Brandschutzbuch
    ''' policy. It appears 10 pixels right of and below the clicked control's corner.
    ''' </summary>
    Private Sub cmdVerwaltung_Click(sender As Object, e As EventArgs) Handles cmdVerwaltung.Click
        If m_SecPolicyBrandschutzbuch.AllowWrite Then
            cmsVerwaltung.Show(sender, 10, 10)
        End If
    End Sub
    Private Sub cmnPVAupdateuebung_Click(sender As Object, e As EventArgs) Handles cmnPVAupdateuebung.Click
    End Sub
    Private Sub cmnuBrs_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuBrs.Opening
        Try

            ' The menu is cancelled only when neither policy allows writing, so write permission
            ' on either one is enough.
            If Not m_SecPolicy.AllowWrite AndAlso Not m_SecPolicyBrandschutzbuch.AllowWrite Then
                e.Cancel = True
            End If
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets defid on every book from the definition book with the same brandnr. For example, a
    ''' definition with brandnr 7 and autoid 12 gives defid 12 to every other book with brandnr 7.
    ''' Brand numbers without a definition are listed in a message instead.
    ''' </summary>
    Private Sub cmnuDefIDs_Click(sender As Object, e As EventArgs) Handles cmnuDefIDs.Click
        Try
            'definierte Brandschutzbücher
            Dim Query = "select * from t_brandschutzbuch where rkv_id='DRARALIO_DEF'"
            Dim dt As DataTable = m_datasource.RunQuery(Query)
            ' Definition books are the rows whose rkv_id is DRARALIO_DEF.
            Dim dicDEF As New Dictionary(Of String, Integer)
            For Each row As DataRow In dt.Rows
                ' Dictionary.Add throws on a repeated brandnr. The exception jumps to the error
                ' message before any update has run.
                dicDEF.Add(row("brandnr"), row("autoid"))
            Next
            Query = "select * from t_brandschutzbuch where rkv_id <>'DRARALIO_DEF'"
            dt = m_datasource.RunQuery(Query)
            Dim Meldung As String = ""
            For Each row As DataRow In dt.Rows
                If dicDEF.ContainsKey(row("brandnr")) Then
                    ' Each matching book gets its own update, filtered by its autoid.
                    Dim updateManager As New InsertUpateManager(m_datasource, "t_brandschutzbuch")
                    updateManager.AddDataParameter("defid", dicDEF(row("brandnr")))
                    updateManager.AddWhereParameter("autoid", row("autoid"))
                    updateManager.PerformUpdate()
                Else
                    Meldung += "Brandnr.: " + row("brandnr").ToString + " nicht enthalten in der Definition" & vbNewLine
                End If
            Next
            ' Meldung lists the unmatched brand numbers and is empty when every number matched.
            ' The second message box then confirms that the run has finished.
            MsgBox(Meldung)
            MsgBox("Durch")
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler beim Update " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the FAufObjektabhaengigkeit dialog modally with the current data source. An error
    ''' while opening it is shown as a message.
    ''' </summary>
    Private Sub cmnDatenAufObjektabhaengigkeit_Click(sender As Object, e As EventArgs) Handles cmnDatenAufObjektabhaengigkeit.Click
        Try
            Dim OREObjAbh As FAufObjektabhaengigkeit = New FAufObjektabhaengigkeit(m_datasource)
            OREObjAbh.StartPosition = FormStartPosition.CenterParent
            OREObjAbh.ShowDialog()
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler beim Öffnen " & ex.Message, ex)
        End Try
    End Sub
End Class
