' A Windows form lists Eigenkontrolle templates in a grid and lets the user add one by name,
' delete one per row, and save edited names. On Load the grid columns are built first, then the
' table is fetched through Dblayer and bound to the grid. A successful add or delete reloads the
' whole table. Edits change the bound DataTable in m_dt, and Speichern writes back only rows whose
' state is Modified. The save button's enabled state is the unsaved-changes flag shared by the
' edit handler, Speichern and the close button.
Imports TORTERIO.LogHandler
Imports TORTERIO.BLL
Imports TORTERIO.Interface
Imports TORTERIO.XMLStructure

Public Class FAddVorlageEigenkontrolle

    Private m_ds As TORTERIODataSource

    ''' <summary>
    ''' Bound table, replaced on every LoadDaten, so any unsaved name edits are dropped when an add
    ''' or delete reloads it.
    ''' </summary>
    Private m_dt As DataTable

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource)
        InitializeComponent()
        m_ds = ds
        ' With auto-generation off, the grid shows only the columns added in LoadStruktur, even
        ' though the table has more.
        dgVorlagen.AutoGenerateColumns = False
    End Sub

    Private Sub fNormEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Columns must exist before LoadDaten binds the table, since none are generated from
            ' the data.
            LoadStruktur()
            LoadDaten()

        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Laden " & ex.Message, ex)
        End Try

    End Sub

    Private Sub LoadStruktur()
        Try
            Call TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVorlagen, "colVorlage", "Vorlage", "vorlagenname", 250, 100, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            Call TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgVorlagen)

        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            m_dt = Dblayer.GetVorlagennameEigenkontrollen(m_ds)
            dgVorlagen.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgVorlagen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgVorlagen.CellContentClick
        Try
            ' A header click has a row index of -1 and is ignored here.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgVorlagen.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie die Volage wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The Autoid is read from the bound row, not from a grid column.
                        Dim drv As DataRowView = dgVorlagen.Rows(e.RowIndex).DataBoundItem
                        If Dblayer.DeleteVorlage(m_ds, CInt(drv("Autoid"))) Then
                            Call LoadDaten()
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler" & ex.Message, ex)
        End Try

    End Sub

    Private Sub dgNorm_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgVorlagen.CellValueChanged
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' cmdSave.Enabled serves as the unsaved-changes flag. After a failed Speichern the form
        ' stays open.
        If cmdSave.Enabled Then
            If MsgBox("Änderungen wurden noch nicht gespeichert." & vbNewLine & "Wollen Sie die Daten vorher speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Speichern()
                If Not cmdSave.Enabled Then Me.Close()
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' An empty text box does nothing. A False result from InsertVorlage shows the message
            ' below and skips the reload.
            If tbVorlage.Text <> String.Empty Then

                If Dblayer.InsertVorlage(m_ds, tbVorlage.Text) Then
                    MsgBox("Vorlage eingefügt", MsgBoxStyle.Information)
                    Call LoadDaten()
                    tbVorlage.Text = ""
                Else
                    MsgBox("Vorlage muss ausgefüllt werden. ", MsgBoxStyle.Information)

                End If

            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Hinzüfgen einer Vorlage " & ex.Message, ex)
        End Try
    End Sub

    Private Sub Speichern()
        Try
            ' Rows in other states are not written here, because inserts and deletes go to the
            ' database in their own handlers.
            For Each dr As DataRow In m_dt.Rows
                If dr.RowState = DataRowState.Modified Then
                    Dblayer.UpdateVorlage(m_ds, CInt(dr("autoid")), CStr(dr("vorlagenname")))
                End If
            Next

            ' If an update throws, earlier rows stay written and the button stays enabled.
            ' AcceptChanges is never called, so modified rows are sent again on the next save.
            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
            cmdSave.Enabled = False

        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub
End Class
