' Handles user input on the Freigabeschein control. Person buttons open a selector whose chosen
' person numbers go into a text box's Tag and whose names go into its Text. Most input changes
' lead to a handler that enables bSpeichern, so that button doubles as the unsaved-changes marker.
' Three grids take add and delete actions: follow-up checks and measures are written through
' DBLayer at once and then reloaded, while detector groups change only the grid. Adding follow-up
' checks or measures needs m_FreigabescheinId to have a value, so the record must be saved first;
' closing offers a save and then raises FreigabescheinEnde.
Imports Secure.Interface
Imports System.ComponentModel
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Persons
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib

Imports TORTERIO.TORTERIO_Localization
Imports System.Data

Partial Public Class ucFreigabeschein
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Because every change handler enables bSpeichern, an enabled button means unsaved edits, so
    ''' the user is offered a save. Answering No skips saving but still closes. If Speichern throws,
    ''' the error is shown and the close event is not raised.
    ''' </summary>
    Private Sub bSchliessen_Click(sender As Object, e As EventArgs) Handles bSchliessen.Click
        Try
            If bSpeichern.Enabled Then
                If MsgBox("Änderungen noch nicht gespeichert." & vbCrLf & "Wollen Sie die Daten vor dem Schließen speichern?", vbQuestion + vbYesNo) = MsgBoxResult.Yes Then
                    Speichern()
                End If
            End If
            ' Raised whether or not a save happened; closing the control is left to whoever
            ' handles the event.
            RaiseEvent FreigabescheinEnde(Me, New EventArgs)
        Catch ex As Exception
            MsgBox("Fehler beim Schließen." & ex.Message)
        End Try
    End Sub

    Private Sub bAuftraggeber_Click(sender As Object, e As EventArgs) Handles bAuftraggeber.Click
        OpenPersSelection(tbAuftraggeber, 1)
    End Sub

    ''' <summary>
    ''' The control's Tag carries the selected person numbers and its Text the display names. The
    ''' selector starts from the current Tag, and both values are replaced only on OK, so Cancel
    ''' keeps the previous choice. Amount is passed through unchanged; callers use 1 for single
    ''' persons and 10 for lists.
    ''' </summary>
    Private Sub OpenPersSelection(ByVal bindControl As Control, ByVal Amount As Integer)

        Dim Selector As New PersonSelector(bindControl.Tag, Amount, m_ds, PersonSelector.FormContent.General, PersonSelector.FormInitialState.UseTagValues, PersonSelector.ExternalActions.ActivateAllTabs, Nothing)

        If Selector.ShowSelector(Me) = DialogResult.OK Then
            ' Setting Text next raises TextChanged, which for the text boxes listed in
            ' cStatus_Changed enables bSpeichern.
            bindControl.Tag = Selector.PNRs
            bindControl.Text = Selector.Names
        End If

    End Sub


    Private Sub bFirmaDurchfuehrende_Click(sender As Object, e As EventArgs) Handles bFirmaDurchfuehrende.Click
        OpenPersSelection(tbFirmaDurchfuehrenden, 10)
    End Sub

    Private Sub bNameDurchfuehrende_Click(sender As Object, e As EventArgs) Handles bNameDurchfuehrende.Click
        OpenPersSelection(tbDurchfuehrender, 10)
    End Sub

    Private Sub bKontrollorganName_Click(sender As Object, e As EventArgs) Handles bKontrollorganName.Click
        OpenPersSelection(tbKontrollorganName, 1)
    End Sub

    Private Sub bFreigabeName_Click(sender As Object, e As EventArgs) Handles bFreigabeName.Click
        OpenPersSelection(tbFreigabeName, 1)
        ' Runs even after a cancelled selection, so the phone number is re-read from the unchanged
        ' Tag and overwrites any number typed by hand.
        tbTelefonnummer.Text = TORTERIO.BLL.FMPerson.SelectKlappeFromPNR(m_ds, tbFreigabeName.Tag, True)
    End Sub

    Private Sub bBrandrisikoName_Click(sender As Object, e As EventArgs) Handles bBrandrisikoName.Click
        OpenPersSelection(tbBrandrisikoName, 10)
    End Sub

    ''' <summary>
    ''' Shared change handler: any value, text, check or enabled change of the listed controls marks
    ''' the data as changed. Each call also refreshes two dependent states: the Kontrollorgan name
    ''' button follows the Ja radio, and tbArtTaetigkeit shows only while rbTaetigkeit is checked.
    ''' </summary>
    Private Sub cStatus_Changed(sender As Object, e As EventArgs) Handles dtpBeginnDatum.ValueChanged, dtpBeginnDatum.EnabledChanged, dtpEndDatum.ValueChanged, dtpEndDatum.EnabledChanged, dtpBeginnVon.ValueChanged, dtpBeginnVon.EnabledChanged, dtpEndVon.ValueChanged, dtpEndVon.EnabledChanged, dtpBeginnBis.ValueChanged, dtpBeginnBis.EnabledChanged, dtpEndBis.ValueChanged, dtpEndBis.EnabledChanged, tbArbeitsort.TextChanged, tbArbeitsbereich.TextChanged, tbAuftraggeber.TextChanged, rbFolienschrumpfen.CheckedChanged, rbTrennschleifen.CheckedChanged, rbSchneiden.CheckedChanged, rbFlammloeten.CheckedChanged, rbTaetigkeit.CheckedChanged, rbSchweissen.CheckedChanged, rbHohesRisiko.CheckedChanged, rbMittleresRisiko.CheckedChanged, rbGeringesRisiko.CheckedChanged, tbBrandrisikoName.TextChanged, rbFeuerwehr.CheckedChanged, rbBetrieb.CheckedChanged, rbArbeitsgruppe.CheckedChanged, rbZeitweiseAnwesend.CheckedChanged, rbStaendigAnwesend.CheckedChanged, tbFreigabeName.TextChanged, tbTelefonnummer.TextChanged, dtpFreigabeGiltBisDatum.ValueChanged, dtpFreigabeGiltBisDatum.EnabledChanged, dtpFreigabeGiltBisUhrzeit.ValueChanged, dtpFreigabeGiltBisUhrzeit.EnabledChanged, tbKontrollorganName.TextChanged, rbKontrollorganJa.CheckedChanged, rbKontrollorganNein.CheckedChanged, dtpKontrollorganDatum.ValueChanged, dtpKontrollorganDatum.EnabledChanged, dtpKontrollorganUhrzeit.ValueChanged, dtpKontrollorganUhrzeit.EnabledChanged, nudNachkontrolleStunden.ValueChanged, tbFirmaDurchfuehrenden.TextChanged, tbFirmaDurchfuehrendenEigen.TextChanged, tbDurchfuehrender.TextChanged, tbDurchfuehrenderEigen.TextChanged
        bSpeichern.Enabled = True
        bKontrollorganName.Enabled = rbKontrollorganJa.Checked
        tbArtTaetigkeit.Visible = rbTaetigkeit.Checked
    End Sub

    Private Sub dgNachkontrolle_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgNachkontrolle.CellDoubleClick, dgNachkontrolle.CellContentClick

        Dim strException As String = "Nachkontrolle: "

        Try
            ' Header cells report index -1 and are ignored.
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                Exit Sub
            End If
            Dim row As DataGridViewRow = dgNachkontrolle.Rows(e.RowIndex)

            ' For the person cell, the selector starts from the row's PNR and the result is
            ' written back to the bound row. Surrounding semicolons are trimmed, so ";123;" is
            ' stored as "123".
            If dgNachkontrolle.Columns(e.ColumnIndex).Name = "colPerson" Then
                strException &= "PersonSelektor"
                Dim Selector As New PersonSelector(row.DataBoundItem("PNR").ToString, 1, m_ds, PersonSelector.FormContent.General, PersonSelector.FormInitialState.UseTagValues, PersonSelector.ExternalActions.ActivateAllTabs, Nothing)

                If Selector.ShowSelector(Me) = DialogResult.OK Then
                    row.DataBoundItem("PNR") = Selector.PNRs.Trim(";"c)
                    row.Cells("colName").Value = Selector.Names
                End If

            ElseIf dgNachkontrolle.Columns(e.ColumnIndex).Name = "colDelete" Then
                If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    strException &= "Eintrag löschen"
                    ' Deleting a follow-up check writes to the database at once by AutoID, not on
                    ' save. The grid is then rebound to the reloaded table, even when it has no
                    ' rows.
                    DBLayer.DeleteFreigabescheinNachkontrolleByID(m_ds, row.DataBoundItem("AutoID"), m_UID)
                    Dim dtNachkontrolle As DataTable = DBLayer.GetNachkontrolle(m_ds, m_FreigabescheinId.Value)
                    If dtNachkontrolle IsNot Nothing Then
                        m_dt = dtNachkontrolle
                        dgNachkontrolle.DataSource = m_dt
                        TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Fill(dgNachkontrolle, m_dt)
                    End If
                    MsgBox("Das Löschen war erfolgreich", MsgBoxStyle.Information)
                End If

            End If

            ' Reached for any non-header cell click, including a cancelled dialog or a click on a
            ' plain cell, so a click alone marks the form as changed.
            bSpeichern.Enabled = True
        Catch ex As Exception
            ' strException grows with the step reached, so the log names the failing action, for
            ' example "Fehler beim Nachkontrolle: PersonSelektor. ".
            LogHandler.LogError(GetType(ucFreigabeschein), "Fehler beim " & strException & ". " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Detector rows are removed only from the grid, and nothing is written here. Unlike the other
    ''' two grids, the change reaches storage only through a later save.
    ''' </summary>
    Private Sub dgMelder_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMeldergruppe.CellContentClick

        Dim strException As String = "Meldergruppen: "

        Try

            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                Exit Sub
            End If

            If dgMeldergruppe.Columns(e.ColumnIndex).Name = "colDelete" Then
                If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    strException &= "Eintrag löschen"
                    dgMeldergruppe.Rows.RemoveAt(e.RowIndex)
                    MsgBox("Das Löschen war erfolgreich", MsgBoxStyle.Information)
                End If
            End If
            bSpeichern.Enabled = True

        Catch ex As Exception
            LogHandler.LogError(GetType(ucFreigabeschein), "Fehler beim " & strException & ". " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    Private Sub dgMassnahmen_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMassnahmen.CellContentClick

        Dim strException As String = "Maßnahmen: "

        Try

            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                Exit Sub
            End If

            If dgMassnahmen.Columns(e.ColumnIndex).Name = "colDelete" Then
                If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    strException &= "Eintrag löschen"
                    ' The database delete runs before the grid row is removed. If it throws, the
                    ' row stays visible and the error is logged.
                    DBLayer.DeleteFreigabescheinMassnahmeByID(m_ds, dgMassnahmen.Rows(e.RowIndex).DataBoundItem("ID"), m_UID)
                    dgMassnahmen.Rows.RemoveAt(e.RowIndex)
                    MsgBox("Das Löschen war erfolgreich", MsgBoxStyle.Information)
                End If

            End If
            bSpeichern.Enabled = True
        Catch ex As Exception
            LogHandler.LogError(GetType(ucFreigabeschein), "Fehler beim " & strException & ". " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' The duplicate check compares the whole first cell with the entry. An empty text with no
    ''' selection matches only a row whose first cell is empty.
    ''' </summary>
    Private Sub AddRowToMelder(sender As Object, e As EventArgs) Handles cmsMelderAdd.Click
        Dim strException As String = "Meldergruppen: Zeile hinzufügen"

        Try
            Dim isAdd As Boolean = False
            ' Every row is checked. A row matches if its first cell equals either the selected
            ' item or the typed text, and any single match blocks the add.
            For Each row In dgMeldergruppe.Rows
                If cmsMelderComboBox.SelectedItem IsNot Nothing AndAlso row.Cells(0).Value.ToString() = cmsMelderComboBox.SelectedItem.ToString() Then

                    isAdd = True
                ElseIf row.Cells(0).Value.ToString() = cmsMelderComboBox.Text Then

                    isAdd = True
                End If

            Next

            If isAdd = True Then

                MsgBox("Der Melder wurde schon hinzugefügt.", MsgBoxStyle.Information)
            ElseIf cmsMelderComboBox.SelectedItem Is Nothing And cmsMelderComboBox.Items.Contains(cmsMelderComboBox.Text) Then
                MsgBox("Der Melder ist schon vorhanden.", MsgBoxStyle.Information)
            Else


                If cmsMelderComboBox.SelectedItem IsNot Nothing Then
                    dgMeldergruppe.Rows.Add(cmsMelderComboBox.SelectedItem)

                    bSpeichern.Enabled = True
                ElseIf cmsMelderComboBox.Text <> String.Empty Then
                    ' A new typed name is also added to the combo's items, so typing it again is
                    ' caught by the checks above.
                    cmsMelderComboBox.Items.Add(cmsMelderComboBox.Text)
                    dgMeldergruppe.Rows.Add(cmsMelderComboBox.Text)

                    bSpeichern.Enabled = True
                End If
            End If


        Catch ex As Exception
            LogHandler.LogError(GetType(ucFreigabeschein), "Fehler beim " & strException & ". " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' First stores an empty follow-up check with the current time, empty PNR and comment, and no
    ''' AutoID. Then every grid row that has a name is written back, so edits made in the grid are
    ''' stored before the table is reloaded and rebound.
    ''' </summary>
    Private Sub AddRowToNachkontrolle(sender As Object, e As EventArgs) Handles cmsNachkontrolleAdd.Click
        Dim strException As String = "Nachkontrolle: Zeile hinzufügen"

        Try

            If m_FreigabescheinId.HasValue Then
                DBLayer.InsertUpdateBrandschutzFreigabescheinNachkontrolle(m_ds, m_FreigabescheinId.Value, CInt(m_UID), Nothing, Now, "", "")

                For Each row In dgNachkontrolle.Rows
                    If row.Cells("colName").Value IsNot Nothing Then
                        Dim AutoId As Integer?
                        If row.DataBoundItem("AutoID") IsNot Nothing Then
                            AutoId = CInt(row.DataBoundItem("AutoID"))
                        End If
                        ' The separate date and time cells are passed to TrimSecounds, and its
                        ' result is stored as the check's timestamp.
                        Dim Datum As Date = TrimSecounds(CDate(row.Cells("colDatum").Value), CDate(row.Cells("colUhrzeit").Value))
                        DBLayer.InsertUpdateBrandschutzFreigabescheinNachkontrolle(m_ds, m_FreigabescheinId.Value, CInt(m_UID), AutoId, Datum, row.DataBoundItem("PNR").ToString(), row.Cells("colKommentar").Value.ToString())
                    End If
                Next

                Dim dtNachkontrolle As DataTable = DBLayer.GetNachkontrolle(m_ds, m_FreigabescheinId.Value)
                ' Unlike the delete path, the grid is rebound here only when the reloaded table
                ' has rows.
                If dtNachkontrolle.Rows.Count > 0 Then
                    m_dt = dtNachkontrolle
                    dgNachkontrolle.DataSource = m_dt
                    TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Fill(dgNachkontrolle, m_dt)
                End If

            Else
                MsgBox("Der Freigabeschein muss zuerst gespeichert werden.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(ucFreigabeschein), "Fehler beim " & strException & ". " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fires on the same end-date events as cStatus_Changed. It copies the end date and end time
    ''' into the validity fields, so changing the end overwrites any validity value entered by hand.
    ''' </summary>
    Private Sub BeginnDatumChanged(sender As Object, e As EventArgs) Handles dtpEndDatum.ValueChanged, dtpEndBis.ValueChanged
        dtpFreigabeGiltBisDatum.Value = dtpEndDatum.Value
        dtpFreigabeGiltBisUhrzeit.Value = dtpEndBis.Value
        bSpeichern.Enabled = True
    End Sub

    Private Sub pbMassnahmen_Click(sender As Object, e As EventArgs) Handles pbMassnahmen.Click
        ' Opens the lookup editor for the Massnahmen list. The three category strings must match
        ' the ones used in the reload below, or edited entries will not show up in the combo.
        Dim Massnahmen As New LookupBearbeiten(m_ds, m_UID, "Brandschutzbuch", "Freigabeschein", "Massnahmen")
        Dim form As Form = ucFreigabeschein.CreateForm4UserControl("RKV-View Brandschutzbuch", My.Resources.Resources.alsavex_24, Massnahmen, Windows.Forms.FormBorderStyle.FixedDialog)

        ' Modal, so the reload below runs only after the editor is closed; the form is then
        ' disposed here because the caller owns it.
        form.ShowDialog(Me)
        form.Dispose()

        Dim dtMassnahmen As DataTable = DBLayer.GetAlleMassnahmen(m_ds, "Brandschutzbuch", "Freigabeschein", "Massnahmen")
        cmsMassnahmenComboBox.ComboBox.DataSource = dtMassnahmen
        cmsMassnahmenComboBox.ComboBox.DisplayMember = "DISPLAY_NAME"
        cmsMassnahmenComboBox.ComboBox.ValueMember = "ID"
        ' Gives the hosted combo box the control's BindingContext, so its DataSource,
        ' DisplayMember and ValueMember binding resolves in the same context as the rest of the
        ' control.
        cmsMassnahmenComboBox.ComboBox.BindingContext = Me.BindingContext
    End Sub

    ''' <summary>
    ''' Sizes a new form so its client area fits the user control: the border sizes are measured as
    ''' the form size minus DisplayRectangle on a fresh form and added to the control size. For
    ''' example, a 400x300 control with borders of 16 and 39 gives a 416x339 form. The minimum width
    ''' follows the control's MinimumSize, but the minimum height uses its current height. The
    ''' caller must show and dispose the form.
    ''' </summary>
    Public Shared Function CreateForm4UserControl(ByVal Caption As String, ByVal ico As Icon, ByVal uc As UserControl, Optional ByVal BorderStyle As Windows.Forms.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable) As Form
        Dim form As New Form
        Dim X_Border As Integer = form.Width - form.DisplayRectangle.Width
        Dim Y_Border As Integer = form.Height - form.DisplayRectangle.Height

        form.Size = New Size(uc.Width + X_Border, uc.Height + Y_Border)
        form.Text = Caption
        form.Icon = ico
        form.MinimumSize = New Size(uc.MinimumSize.Width + X_Border, uc.Height + Y_Border)
        form.Controls.Add(uc)
        uc.Dock = DockStyle.Fill

        form.FormBorderStyle = BorderStyle
        form.StartPosition = FormStartPosition.CenterParent
        Return form
    End Function

    ''' <summary>
    ''' Adds the selected measure once. If no row shows its display name, the link is inserted in
    ''' the database at once and the grid is reloaded. Without a selection nothing is added, and
    ''' once the record has an Id the combo text is cleared in every case.
    ''' </summary>
    Private Sub AddRowToMassnahmen(sender As Object, e As EventArgs) Handles cmsMassnahmeAdd.Click
        Dim strException As String = "Maßnahmen: Zeile hinzufügen"

        Try
            If m_FreigabescheinId.HasValue Then

                'Existiert Ausgewaehltes Element, wenn ja : tun nichts!
                Dim isAdd As Boolean = False
                For Each row In dgMassnahmen.Rows
                    ' SelectedItem is a row of the DataTable bound to the combo, so its
                    ' DISPLAY_NAME and ID columns are read by name.
                    If cmsMassnahmenComboBox.SelectedItem IsNot Nothing AndAlso row.Cells(0).Value.ToString() = cmsMassnahmenComboBox.SelectedItem("DISPLAY_NAME").ToString() Then
                        isAdd = True
                    End If
                Next

                If isAdd = True Then
                    MsgBox("Die Maßnahme wurde schon hinzugefügt.", MsgBoxStyle.Information)
                ElseIf cmsMassnahmenComboBox.SelectedItem IsNot Nothing Then

                    DBLayer.InsertUpdateBrandschutzFreigabescheinMassnahmen(m_ds, m_FreigabescheinId.Value, CInt(m_UID), Nothing, CInt(cmsMassnahmenComboBox.SelectedItem("ID")))

                    Dim dtMassnahmen As DataTable = DBLayer.GetMassnahmen(m_ds, m_FreigabescheinId.Value)
                    ' As with follow-up checks, an empty reload leaves the current grid binding in
                    ' place.
                    If dtMassnahmen.Rows.Count > 0 Then
                        m_dtMassnahmen = dtMassnahmen
                        dgMassnahmen.DataSource = m_dtMassnahmen
                        TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Fill(dgMassnahmen, m_dtMassnahmen)
                    End If
                    bSpeichern.Enabled = True
                End If


                cmsMassnahmenComboBox.Text = ""
            Else
                MsgBox("Der Freigabeschein muss zuerst gespeichert werden.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(ucFreigabeschein), "Fehler beim " & strException & ". " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    Private Sub bAddMelder_MouseClick(sender As Object, e As MouseEventArgs) Handles bAddMelder.MouseClick
        ' Opens the detector menu at the click point, given relative to the button.
        cmsMelder.Show(bAddMelder, e.X, e.Y)
    End Sub

    Private Sub TextBox_Validating(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles tbArbeitsort.Validating, tbArbeitsbereich.Validating
        Dim tb As Control = CType(sender, Control)
        ' Only colours the box: an empty text turns it OrangeRed, and any other text turns it
        ' White. e.Cancel is never set, so focus can always leave the box.
        If tb.Text = "" Then
            tb.BackColor = Color.OrangeRed
        Else
            tb.BackColor = Color.White
        End If
    End Sub

    Private Sub lbZeitraum_Click(sender As Object, e As EventArgs) Handles lbZeitraum.Click

    End Sub

    ''' <summary>
    ''' Asking only on a Nein that is being checked is what keeps the name. A confirmed Nein sets
    ''' neinConfirmed, and unchecking Nein clears it again, so each new Nein asks again.
    ''' </summary>
    Private Sub rbKontrollorganNein_CheckedChanged(sender As Object, e As EventArgs) Handles rbKontrollorganNein.CheckedChanged
        If rbKontrollorganNein.Checked Then
            If Not skipConfirmation AndAlso Not neinConfirmed Then

                Dim result As DialogResult = MessageBox.Show("Sind Sie sich sicher, dass der Name entfernt werden soll?", "Bestätigung", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = DialogResult.Yes Then
                    neinConfirmed = True
                    ' Clearing Text raises TextChanged, which marks the form as changed. Tag is
                    ' cleared too, so no person number stays behind an empty name.
                    tbKontrollorganName.Text = ""
                    tbKontrollorganName.Tag = ""
                Else
                    skipConfirmation = True
                    ' Setting Ja unchecks Nein, which re-enters this handler through its outer
                    ' Else. The name fields stay as they were.
                    rbKontrollorganJa.Checked = True
                    skipConfirmation = False
                End If
            Else
                ' Reached when the question is skipped or was already confirmed; the flag is reset
                ' here.
                neinConfirmed = False
                Return
            End If
        Else
            neinConfirmed = False
        End If

    End Sub


    ''' <summary>
    ''' Asks a plain yes/no question. Yes checks Ja and unchecks Nein; No leaves both radios as they
    ''' are.
    ''' </summary>
    Private Sub show_confirmation()
        Dim result As DialogResult = MessageBox.Show("Sind Sie sicher?", "Bestätigung", MessageBoxButtons.YesNo)

        If result = DialogResult.Yes Then
            rbKontrollorganJa.Checked = True
            rbKontrollorganNein.Checked = False
        End If

    End Sub

    Private Sub lbAddDoc_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbAddDoc.LinkClicked
        ' The document dialog is keyed by a string built from the record's reference and id. Its
        ' document-server settings are copied from the shared DocServer settings, and the dialog
        ' is shown modally and disposed right after.
        Dim Doc As New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_PluginManager, 1460, 25, "Freigabeschein-" & m_FreigabescheinReference & "-" & m_FreigabescheinId, True) With {.DocServerPath = DocServerLib.DocServer.SettingDocServerPath, .DocServerVerifyPath = DocServerLib.DocServer.SettingDocServerVerifyPath, .DocServerTimeOut = DocServerLib.DocServer.SettingDocServerTimeOut, .DocServerUse = DocServerLib.DocServer.SettingUseDocServer,
                                                          .DocAssignType = BLL.Documents.DocumentAssignType.PlugIn9
                               }
        Doc.ShowDialog()
        Doc.Dispose()
    End Sub

    ''' <summary>
    ''' Matches the sender and empty EventArgs passed when FreigabescheinEnde is raised on close.
    ''' </summary>
    Public Delegate Sub FreigabescheinEndeEventHandler(ByVal sender As Object, ByVal e As EventArgs)

End Class
