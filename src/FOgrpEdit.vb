' Lets the user maintain the Obergruppen of one selected Norm in a grid. On load, the Norm combo
' box is filled first, then the grid columns are added, then the rows for the selected Norm are
' loaded into m_dt and bound to the grid. Cell edits enable the save button, and saving writes the
' modified rows of m_dt through Dblayer. Adding and deleting go straight to Dblayer and then
' reload, which replaces m_dt. A new Norm created in FNormEdit shows up after the combo box is
' reloaded.
Imports System.Data
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Public Class FOgrpEdit

    ''' <summary>
    ''' Shared data source passed to every Dblayer call in this form.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Currently bound table, replaced by each LoadDaten call; Speichern reads its row states.
    ''' </summary>
    Private m_dt As DataTable

    Sub New(ByVal ds As TORTERIODataSource)
        MyBase.New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        ' Only the columns added explicitly in LoadStruktur are shown.
        Me.dgObergruppen.AutoGenerateColumns = False

    End Sub
    Private Sub FnormEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' LoadNorm runs first because LoadDaten needs cbNorm.SelectedValue.
            LoadNorm()
            LoadStruktur()
            LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FOgrpEdit), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadStruktur()
        Try
            FMCommon.AddTextboxColumnToDG(dgObergruppen, "colSortierung", "Sortierung", "Sortierung", 10, 90, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgObergruppen, "colOberGrpName", "Obergruppenname", "obergruppenname", 150, 100, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddDeleteColumnToDG(dgObergruppen)
        Catch ex As Exception
            LogHandler.ShowError(GetType(FOgrpEdit), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            'Datagrid befüllen
            If cbNorm.SelectedValue Is Nothing Then Return
            m_dt = Dblayer.GetBrandschutzObergruppen(m_ds, CInt(cbNorm.SelectedValue))
            dgObergruppen.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FOgrpEdit), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub
    Private Sub dgObergruppen_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgObergruppen.CellContentClick
        Try
            ' Header clicks have row index -1 and are ignored, as are clicks in any column other
            ' than the delete column.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Me.dgObergruppen.Columns(e.ColumnIndex).Name = "colDelete" Then
                If MsgBox("Wollen Sie die Obergruppe wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The grid is bound to a DataTable, so each bound item is a DataRowView of
                    ' that table.
                    Dim drv As DataRowView = CType(Me.dgObergruppen.Rows(e.RowIndex).DataBoundItem, DataRowView)
                    If Dblayer.DeleteObergruppe(m_ds, CInt(drv("autoid"))) Then
                        ' The reload only happens when Dblayer reports success, so a failed delete
                        ' keeps the row visible.
                        LoadDaten()
                    End If
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FOgrpEdit), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgObergruppen_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgObergruppen.CellValueChanged
        ' Any cell change, whether typed or set in code, re-enables saving.
        cmdSave.Enabled = True
    End Sub


    Private Sub Speichern()
        Try
            ' Only modified rows are written; inserts and deletes are never pending in m_dt
            ' because they go to the database directly.
            For Each dr As DataRow In m_dt.Rows
                If dr.RowState = DataRowState.Modified Then
                    Dblayer.UpdateObergruppe(m_ds, dr)
                End If
            Next
            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
            ' Reached only if every update ran without an exception, so a failure leaves the
            ' button enabled.
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(FOgrpEdit), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    Private Sub cmdAbschliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbschliessen.Click

    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If tbKurz.Text <> String.Empty Then
                ' The reload below replaces m_dt, so pending edits are written first.
                If m_dt IsNot Nothing AndAlso m_dt.GetChanges(DataRowState.Modified) IsNot Nothing Then
                    Speichern()
                    ' A failed Speichern leaves cmdSave enabled, so the insert is skipped and the
                    ' unsaved edits stay in the grid.
                    If cmdSave.Enabled Then Return
                End If
                ' The new Obergruppe is attached to the Norm that is currently selected.
                Dblayer.InsertObergruppe(m_ds, tbKurz.Text.ToString, CInt(cbNorm.SelectedValue))
                LoadDaten()
                tbKurz.Text = ""
            Else
                MsgBox("Obergruppe muss ausgefüllt sein.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FOgrpEdit), "Fehler beim Hinzufügen" & ex.Message, ex)
        End Try
    End Sub


    Private Sub LoadNorm()
        Try
            Dim dt As DataTable = Dblayer.GetNormenEigenkontrollen(m_ds)
            Me.cbNorm.DisplayMember = "norm"
            ' The members are set before DataSource so that the selection change raised by binding
            ' already reports autoid values.
            Me.cbNorm.ValueMember = "autoid"
            Me.cbNorm.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FOgrpEdit), "Fehler beim Laden der Ogruppe " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdOgrpAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOgrpAdd.Click

        ' The dialog is disposed on exit, and LoadNorm afterwards picks up any Norm it added.
        Using f As New FNormEdit(m_ds) With {.StartPosition = FormStartPosition.CenterParent}

            f.ShowDialog()
        End Using

        LoadNorm()
    End Sub

    Private Sub cmbObergruppe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNorm.SelectedIndexChanged
        LoadDaten()
    End Sub

    Private Sub tbKurz_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKurz.KeyDown
        ' Enter in the text box runs the same add path as the button, including its empty-text
        ' check.
        If e.KeyCode = Keys.Enter Then
            cmdAdd.PerformClick()
        End If
    End Sub


End Class
