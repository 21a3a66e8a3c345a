Imports TORTERIO
Imports TORTERIO.XMLStructure

''' <summary>
''' Takes a self-inspection template over into one logbook: the checks assigned to the chosen template are copied
''' with the template's months into the logbook BrandID of rkvID and year, and their dates are created.
''' </summary>
Public Class FVorlagen

    Private m_ds As TORTERIODataSource
    Private m_rkvID As String
    Private m_jahr As String
    Private m_BrandID As Integer

    Public Sub New(ds As TORTERIODataSource, rkvID As String, jahr As String, uid As Integer, BrandID As Integer)
        InitializeComponent()
        m_ds = ds
        m_rkvID = rkvID
        m_jahr = jahr
        m_BrandID = BrandID
    End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource, so the combo shows vorlagenname and
    ''' SelectedValue holds the template's autoid from the first binding.
    ''' </summary>
    Private Sub FVorlagen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            cmbVorlagen.DisplayMember = "vorlagenname"
            cmbVorlagen.ValueMember = "autoid"
            cmbVorlagen.DataSource = Dblayer.GetVorlagennameEigenkontrollen(m_ds)
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVorlagen), "Fehler beim Laden der Vorlagen " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdUebernehmen_Click(sender As Object, e As EventArgs) Handles cmdUebernehmen.Click
        Try
            ' With no template selected, for example when the list is empty, the click does
            ' nothing.
            If cmbVorlagen.SelectedValue Is Nothing Then Exit Sub
            If MsgBox("Wollen Sie die Eigenkontrollen der Vorlage " & cmbVorlagen.Text & " in das Brandschutzbuch " & m_jahr & " übernehmen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' The selected autoid is the template id passed on. Book, year and BrandID all
                ' come from the values given to the constructor.
                Dblayer.InsertEigenkontrollenAusVorlage(m_ds, m_rkvID, m_jahr, m_BrandID, CInt(cmbVorlagen.SelectedValue))
                ' OK is set only after the insert returns without an exception. If it fails, the
                ' catch shows the error and OK is not set.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVorlagen), "Fehler bei der Übernahme der Vorlage " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Cancel lets the caller tell a plain close apart from a completed takeover.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
