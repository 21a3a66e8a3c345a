' Form for maintaining a list of norm entries in a data grid. On load it first builds the grid's
' columns: a text column bound to the "norm" field and a delete column. It then fills the grid
' from DBLayer into m_dt. Additions and deletions go to the database at once and reload the table.
' Cell edits only mark rows as modified until Save writes each modified row.
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL

Public Class FNormEdit

    ''' <summary>
    ''' Passed unchanged to every DBLayer call.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Replaced on each LoadDaten call, so an add or delete throws away edits not yet saved.
    ''' </summary>
    Private m_dt As DataTable

    Public Sub New(ds As TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        m_ds = ds
        ' Keeps the grid to the columns added in LoadStruktur instead of one column per DataTable
        ' field.
        dgNorm.AutoGenerateColumns = False

    End Sub

    Private Sub fNormEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Columns must exist before binding, because automatic column generation is off.
            Call LoadStruktur()
            Call LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadStruktur()
        Try
            FMCommon.AddTextboxColumnToDG(dgNorm, "colNorm", "Norm", "norm", 150, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddDeleteColumnToDG(dgNorm)

        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            m_dt = DBLayer.GetNormenEigenkontrollen(m_ds)
            dgNorm.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub


    Private Sub dgNorm_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgNorm.CellContentClick
        Try
            ' Header clicks report RowIndex -1 and are ignored here.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgNorm.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie die Norm wirklich löschen?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle)) = MsgBoxResult.Yes Then
                        ' Grid rows are bound to DataRowView items of m_dt, so the row's "autoid"
                        ' value identifies the record to delete.
                        Dim rowView = CType(dgNorm.Rows(e.RowIndex).DataBoundItem, DataRowView)
                        DBLayer.DeleteNorm(m_ds, CInt(rowView("autoid")))
                        LoadDaten()
                    End If
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgNorm_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgNorm.CellValueChanged
        ' Any edit enables Save; it stays enabled until a save loop finishes without an exception.
        cmdSave.Enabled = True
    End Sub

    Private Sub Speichern()
        Try
            For Each row As DataRow In m_dt.Rows
                ' Only edited rows are written here, because added and deleted rows were already
                ' sent to the database.
                If row.RowState = DataRowState.Modified Then
                    DBLayer.UpdateNorm(m_ds, row)
                End If
            Next

            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' Empty input does nothing; the message below shows only when InsertNorm returns
            ' False.
            If tbNorm.Text <> String.Empty Then
                If DBLayer.InsertNorm(m_ds, tbNorm.Text) Then
                    Call LoadDaten()
                    tbNorm.Text = ""
                Else
                    MsgBox("Norm muss ausgefüllt werden. ", MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FNormEdit), "Fehler beim Hinzüfgen einer Norm " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Call Speichern()
    End Sub

    Private Sub cmdAbschliessen_Click(sender As Object, e As EventArgs) Handles cmdAbschliessen.Click
    End Sub

    Private Sub tbNorm_KeyDown(sender As Object, e As KeyEventArgs) Handles tbNorm.KeyDown
        ' Enter in the text box takes the same path as clicking Add.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            cmdAdd.PerformClick()
        End If
    End Sub


End Class
