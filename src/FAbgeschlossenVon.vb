Imports TORTERIO
Imports TORTERIO.XMLStructure

''' <summary>
''' Shows which months of one self-inspection were completed, by whom and when
''' (T_Brandschutzbuch_EigenkontrolleDatum with the user of ixUser).
''' </summary>
Public Class FAbgeschlossenVon

    Private m_ds As TORTERIODataSource
    Private m_EigenkontrolleID As Integer

    ''' <summary>
    ''' The id is only stored here and used when Load runs the query. AutoGenerateColumns is off, so
    ''' the grid shows only the three columns added in Load, bound to the query fields monat,
    ''' benutzer and chdat.
    ''' </summary>
    Public Sub New(ds As TORTERIODataSource, EigenkontrolleID As Integer)
        InitializeComponent()
        m_ds = ds
        m_EigenkontrolleID = EigenkontrolleID
        dgAbgeschlossen.AutoGenerateColumns = False
    End Sub

    Private Sub FAbgeschlossenVon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ucBrandschutzbuch.AddTextboxColumnToDG(dgAbgeschlossen, "colMonat", "Monat", "monat", 20, 100, DataGridViewAutoSizeColumnsMode.None, True)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgAbgeschlossen, "colBenutzer", "Abgeschlossen von", "benutzer", 100, 150, DataGridViewAutoSizeColumnsMode.Fill, True)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgAbgeschlossen, "colDatum", "am", "chdat", 20, 120, DataGridViewAutoSizeColumnsMode.None, True, True, "dd.MM.yyyy HH:mm")
            ' The left join keeps a completion row even when chuid matches no user; that row then
            ' shows an empty name. Rows are sorted by change time, oldest first.
            Dim sql As String = "select datum.monat, usr.name as benutzer, datum.chdat from T_Brandschutzbuch_EigenkontrolleDatum datum" & vbCrLf
            sql &= "left join ixUser usr on usr.ID = datum.chuid where datum.eigenkontrolleid = @id order by datum.chdat"
            ' The inspection id is passed as the @id parameter rather than joined into the SQL
            ' text.
            dgAbgeschlossen.DataSource = m_ds.RunQuery(sql, m_ds.GetNewParameter("@id", m_EigenkontrolleID))
        Catch ex As Exception
            ' A failure in column setup or in the query is shown to the user, and the dialog stays
            ' open with whatever was built.
            LogHandler.ShowError(GetType(FAbgeschlossenVon), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
