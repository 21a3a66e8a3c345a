' Shows a dialog in which the user picks an Eigenkontrollen template and a year, then assigns that
' template to the properties and objects listed in a grid. On load, the template combo box is
' filled first, then the grid columns are built, then the data is read and extended. The columns
' must exist before binding because AutoGenerateColumns is off. Editing any cell enables saving,
' and saving writes one assignment per grid row. Each step reports its own errors through
' LogHandler.ShowError instead of throwing them.
Imports TORTERIO
Imports TORTERIO.XMLStructure

Public Class FEigenkontrollenCreateCopy
    Private m_ds As TORTERIODataSource
    Private m_dt As DataTable

    Public Sub New(ds As TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        dgZuweisung.AutoGenerateColumns = False
        ' Maximum is raised before Value is set, so the current year always lies within the
        ' control's range.
        If tbJahr.Maximum < Now.Year Then tbJahr.Maximum = Now.Year
        tbJahr.Value = Now.Year

    End Sub

    ''' <summary>
    ''' Each loader catches its own exceptions, so a failure in one still lets the later loaders
    ''' run.
    ''' </summary>
    Private Sub FeigenkontrollenCreateCopy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadVorlagen()
            LoadStruktur()
            LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrollenCreateCopy), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadVorlagen()
        Try
            Dim dt As DataTable = Dblayer.GetVorlagennameEigenkontrollen(m_ds)
            cmbVorlagen.ValueMember = "autoid"
            cmbVorlagen.DisplayMember = "vorlagenname"
            cmbVorlagen.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrollenCreateCopy), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadStruktur()
        Try
            BLL.FMCommon.AddCheckboxColumnToDG(dgZuweisung, "colCHK", "", "", 25, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            ' The fourth argument names the m_dt column shown, matching the column names that
            ' LoadDaten reads and writes.
            BLL.FMCommon.AddTextboxColumnToDG(dgZuweisung, "colLiegID", "LIEG-ID", "liegid", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            BLL.FMCommon.AddTextboxColumnToDG(dgZuweisung, "colwirtschaftskoerper", "Wirtschaftskörper", "wirtschaftskoerper", 10, 250, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            BLL.FMCommon.AddTextboxColumnToDG(dgZuweisung, "colAdresse", "Adresse", "Adresse", 10, 150, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrollenCreateCopy), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            ' The loop below rewrites liegid in place, so the grid never shows the raw value from
            ' this table.
            m_dt = BLL.FMObjektLayer.GetAlleObjekteMitLiegenschaften(m_ds, False, "wirtschaftskoerper")
            Dim objektDict As New Dictionary(Of String, DataRow)
            Dim liegList As New List(Of String)
            For Each row As DataRow In m_dt.Rows
                ' Rows are grouped by the first six characters of liegid, and the first row for
                ' each prefix supplies the name and address. A liegid shorter than six characters
                ' throws here, so the grid stays unbound.
                If Not objektDict.ContainsKey(row("liegid").ToString.Substring(0, 6)) Then
                    objektDict.Add(row("liegid").ToString.Substring(0, 6), row)
                End If
                ' This records liegid joined with objid, as the next step shows it, so the "-000"
                ' check below matches an existing object with id 000.
                If Not liegList.Contains(row("liegid").ToString & "-" & row("objid").ToString) Then
                    liegList.Add(row("liegid").ToString & "-" & row("objid").ToString)
                End If
                ' Rows with an empty objid keep their bare liegid. For example, liegid "ABC123"
                ' with objid "007" becomes "ABC123-007".
                If row("objid").ToString <> String.Empty Then
                    row("liegid") = row("liegid") & "-" & row("objid")
                End If
            Next

            ' Rows are added to m_dt while iterating the dictionary keys, not m_dt.Rows, so adding
            ' them does not disturb this loop.
            For Each liegID As String In objektDict.Keys
                Dim newrow As DataRow = m_dt.NewRow
                ' A "-000" row is added per prefix only if no shown liegid already equals it. The
                ' row gets only liegid, name and address.
                If Not liegList.Contains(liegID & "-000") Then
                    newrow("liegid") = liegID & "-000"

                    Dim r As DataRow = objektDict(liegID)

                    newrow("wirtschaftskoerper") = r("wirtschaftskoerper")
                    newrow("adresse") = r("adresse")
                    m_dt.Rows.Add(newrow)
                End If
            Next
            ' Binding happens only after all generated rows exist, so the grid shows them together
            ' with the loaded ones.
            dgZuweisung.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrollenCreateCopy), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgZuweisung_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgZuweisung.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Select Case dgZuweisung.Columns(e.ColumnIndex).Name
                    Case "colDelete"
                        MsgBox("Wollen Sie die Einheit wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                End Select
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrollenCreateCopy), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgZuweisung_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgZuweisung.CellValueChanged
        ' Any cell change enables saving, including ticking the check column. Speichern disables
        ' the button again after a successful run.
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    Private Sub cmdEigenkontrollenAdd_Click(sender As Object, e As EventArgs) Handles cmdEigenkontrollenAdd.Click
        Try
            ' cmbVorlagen's SelectedValue is the template's autoid. CInt throws when no template
            ' is selected, and that exception is caught below.
            Dim fr As New FEigenkontrolleVorlagenZuw(m_ds, CInt(cmbVorlagen.SelectedValue)) With {.StartPosition = FormStartPosition.CenterParent}
            fr.ShowDialog()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrollenCreateCopy), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub Speichern()
        Try
            If MsgBox("Wollen Sie die Vorlage den Ausgewählten Liegenschaften zuweisen.", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                ' Every grid row is passed, checked or not, together with the year as text and the
                ' template autoid.
                For Each row As DataGridViewRow In dgZuweisung.Rows
                    Dblayer.InsertZuwLiegEigenkontrolle(m_ds, row, tbJahr.Value.ToString, CInt(cmbVorlagen.SelectedValue))
                Next
                ' If any insert throws, the loop stops, this message is skipped and cmdSave stays
                ' enabled.
                MsgBox("Zuweisungen erfolgreich", MsgBoxStyle.Information)
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrollenCreateCopy), "Fehler beim Speichern der Zuweisungen " & ex.Message, ex)
        End Try
    End Sub

End Class
