' A Windows Forms dialog for choosing which self-checks belong to a template and saving that
' choice. The template combo is filled and the grid columns are built first. Selecting a template
' then reloads the grid from the data layer into m_dt. Any cell edit enables the save button, and
' that enabled state is the only unsaved-changes flag that closing, saving and the template dialog
' read. Saving replaces the template's stored assignments with the rows whose "zuw" field is 1.
Imports TORTERIO
Imports TORTERIO.Common.DataStore
Imports TORTERIO.XMLStructure

Public Class FEigenkontrolleVorlagenZuw
    Private m_ds As TORTERIODataSource
    Private m_dt As DataTable
    Private m_VorlagenID As Integer

    Public Sub New(ByVal ds As TORTERIODataSource, ByVal VorlageID As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        m_ds = ds
        m_VorlagenID = VorlageID
        ' Only the columns added in LoadStruktur appear, each bound to the table field named in
        ' its call, so a field missing from the query result shows as an empty column.
        dgEigenkontrollen.AutoGenerateColumns = False
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Private Sub FeigenkontrolleVorlagenzuw_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            LoadVorlagen()
            LoadStruktur()

            ' Setting the value raises SelectedValueChanged, which loads the grid through
            ' LoadDaten, so this must come after the combo is bound and the columns exist.
            cmbVorlagen.SelectedValue = m_VorlagenID
            ' Disabled after loading so the form opens with no pending changes, whatever the load
            ' raised.
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolleVorlagenZuw), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadVorlagen()
        Try


            Dim dt As DataTable = Dblayer.GetVorlagennameEigenkontrollen(m_ds)
            cmbVorlagen.ValueMember = "autoid"
            cmbVorlagen.DisplayMember = "vorlagenname"
            cmbVorlagen.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolleVorlagenZuw), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadStruktur()
        Try


            ' This checkbox edits the "zuw" field that Speichern reads to decide which rows to
            ' insert.
            Call BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colCHK", "", "zuw", 25, DataGridViewAutoSizeColumnsMode.None, False, True, False)

            BLL.FMCommon.AddTextboxColumnToDG(dgEigenkontrollen, "colNorm", "Norm", "norm", 10, 80, DataGridViewAutoSizeColumnsMode.None, False, True)
            BLL.FMCommon.AddTextboxColumnToDG(dgEigenkontrollen, "colObergrp", "Obergruppen", "obergruppenname", 10, 120, DataGridViewAutoSizeColumnsMode.None, False, True)
            BLL.FMCommon.AddTextboxColumnToDG(dgEigenkontrollen, "colEigenInhalt", "Inhalt", "inhalt", 10, 100, DataGridViewAutoSizeColumnsMode.Fill, False, True)
            ' Fill columns share the leftover grid width, and the minimum keeps them readable when
            ' the form is narrow.
            dgEigenkontrollen.Columns("colEigenInhalt").MinimumWidth = 100
            BLL.FMCommon.AddTextboxColumnToDG(dgEigenkontrollen, "colEigenZiel", " Ziel", "Zielsetzung", 10, 100, DataGridViewAutoSizeColumnsMode.Fill, False, True)
            dgEigenkontrollen.Columns("colEigenZiel").MinimumWidth = 150
            BLL.FMCommon.AddTextboxColumnToDG(dgEigenkontrollen, "colEigenHinweis", "Hinweis", "Hinweis", 10, 50, DataGridViewAutoSizeColumnsMode.None, False, True)
            ' With a minimum of 150 above its width of 50, this fixed-size column is widened to
            ' 150.
            dgEigenkontrollen.Columns("colEigenHinweis").MinimumWidth = 150
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colJan", "Jan", "terJan", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colFeb", "Feb", "terFeb", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colMar", "Mar", "terMar", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colApr", "Apr", "terApr", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colMai", "Mai", "terMai", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colJun", "Jun", "terJun", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colJul", "Jul", "terJul", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colAug", "Aug", "terAug", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colSep", "Sep", "terSep", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colOkt", "Okt", "terOkt", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colNov", "Nov", "terNov", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddCheckboxColumnToDG(dgEigenkontrollen, "colDez", "Dez", "terDez", 30, DataGridViewAutoSizeColumnsMode.None, False, True, False)
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolleVorlagenZuw), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try


            ' The returned table is kept in m_dt because Speichern iterates it, not the grid, when
            ' writing.
            m_dt = Dblayer.GetVorlageEigenkontrolle(m_ds, cmbVorlagen.SelectedValue)
            dgEigenkontrollen.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolleVorlagenZuw), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmbVorlagen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVorlagen.SelectedValueChanged
        ' Each selection change replaces m_dt and the grid contents without asking, and it leaves
        ' the save button's state as it was.
        LoadDaten()
    End Sub

    Private Sub dgEigenkontrollen_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgEigenkontrollen.CellContentClick
        Try
            ' Negative indexes come from header cells, which have no row or column to inspect.
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                If dgEigenkontrollen.Columns(e.ColumnIndex).Name = "colDelete" Then
                    MsgBox("Wollen Sie die Einheit wirklich löschen?", vbYesNo + vbQuestion)

                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolleVorlagenZuw), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgEigenkontrollen_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgEigenkontrollen.CellValueChanged
        ' Any edit, including a checkbox toggle or a month flag, marks the form as having unsaved
        ' changes.
        cmdSave.Enabled = True
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If cmdSave.Enabled = True Then
            ' Speichern asks its own confirmation and catches its own errors; the form stays open
            ' while the changes remain unsaved.
            If MsgBox("Daten wurden noch nicht gespeichert." & vbNewLine & "Wollen Sie die Daten zuerst speichern?", vbYesNo + vbQuestion) = vbYes Then
                Speichern()
                ' Speichern disables the save button only after a confirmed, successful save, so a
                ' declined prompt or a failed write keeps the form open.
                If Not cmdSave.Enabled Then Me.Close()
            Else
                ' Answering No closes the form and drops the edits.
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    Private Sub cmdVorlage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVorlage.Click
        Dim frm As New FAddVorlageEigenkontrolle(m_ds)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
        frm.Dispose()
        Dim selected As Object = cmbVorlagen.SelectedValue
        Dim dtEdits As DataTable = m_dt
        Dim unsaved As Boolean = cmdSave.Enabled
        ' Rebinding the combo can change the selection, which reloads the grid and replaces m_dt,
        ' so the previous selection and the edited table are put back afterwards.
        LoadVorlagen()
        If selected IsNot Nothing Then
            cmbVorlagen.SelectedValue = selected
            ' Equals compares the boxed key values, so the edited table is restored only when the
            ' same template id is selected again after the rebind.
            If selected.Equals(cmbVorlagen.SelectedValue) Then
                ' Putting the old table back keeps the user's edits, which Speichern reads from
                ' m_dt.
                m_dt = dtEdits
                dgEigenkontrollen.DataSource = m_dt
                cmdSave.Enabled = unsaved
            ElseIf cmbVorlagen.Items.Count > 0 Then
                ' The selected template was deleted in the dialog.
                cmbVorlagen.SelectedIndex = 0
            End If
        End If
    End Sub


    Private Sub Speichern()
        Try
            ' Answering No leaves the save button enabled, so the changes still count as unsaved.
            If MsgBox("Wollen Sie die Eigenkontrolle der Vorlage zuweisen?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = vbYes Then
                ' All existing assignments for the template are removed first, so the inserts
                ' below become the complete new set.
                Dblayer.DeleteZuwEigenkontrolleVorlage(m_ds, cmbVorlagen.SelectedValue)

                For Each r As DataRow In m_dt.Rows
                    ' Rows whose "zuw" is DBNull or any value other than 1 are skipped. For
                    ' example, rows with 1, 0 and DBNull produce exactly one insert.
                    If Not IsDBNull(r("zuw")) Then
                        If r("zuw") = 1 Then
                            ' The row's autoid identifies the self-check, and the whole row is
                            ' passed along with it.
                            Dblayer.InsertZuwEigenkontrolleVorlage(m_ds, cmbVorlagen.SelectedValue, r("autoid"), r)
                        End If
                    End If
                Next


                MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)

                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            ' An exception leaves the save button enabled, so closing the form still prompts about
            ' unsaved data.
            LogHandler.ShowError(GetType(FEigenkontrolleVorlagenZuw), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub
End Class
