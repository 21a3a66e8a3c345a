' Lists every LIEGID in T_Brandschutz that has no entry with Objekt_ID '000', lets the user tick
' rows, and for each ticked LIEGID runs the SQL that Dblayer.GetSQLBrandschutzeintrag builds for
' object ID '000'. The constructor creates the grid columns first and then binds the query result.
' Loading and saving share the data source held in m_ds. After a save the list is reloaded, so the
' handled LIEGIDs disappear from it.
Imports TORTERIO
Imports TORTERIO.BLL

Public Class FFehlendeObjIDsAnlegen

    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource


    Public Sub New(ds As TORTERIO.XMLStructure.TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        ' The columns are created here, before LoadDaten binds the query result to the grid.
        LoadStruktur()
        LoadDaten()
    End Sub


    Private Sub LoadStruktur()
        Try
            FMCommon.AddCheckboxColumnToDG(dgFehlende, "colCHK", "", "", 20, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            FMCommon.AddTextboxColumnToDG(dgFehlende, "colLiegID", "LIEG-ID", "liegid", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgFehlende, "colWirtschaftskoerper", "Wirtschaftskörper", "wirtschaftskoerper", 10, 150, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

        Catch ex As Exception
            LogHandler.ShowError(GetType(FFehlendeObjIDsAnlegen), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try

    End Sub


    Private Sub LoadDaten()
        Try
            Dim SQL As String = ""
            SQL += "select distinct T_Brandschutz.LIEGID,t_liegenschaft.wirtschaftskoerper from T_Brandschutz" & vbNewLine
            SQL += "left join t_liegenschaft on t_liegenschaft.liegid=t_brandschutz.liegid" & vbNewLine
            ' The subquery drops any LIEGID that already has a '000' row. For example, a LIEGID
            ' with only '001' and '002' rows appears once, while one with '000' and '001' rows is
            ' left out. The left join keeps LIEGIDs that have no t_liegenschaft row, with an empty
            ' Wirtschaftskörper.
            SQL += "where T_Brandschutz.liegid not in (select liegid from t_brandschutz where Objekt_ID = '000')" & vbNewLine
            SQL += "order by T_Brandschutz.LIEGID" & vbNewLine

            Dim dt As DataTable = m_ds.RunQuery(SQL)
            dgFehlende.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FFehlendeObjIDsAnlegen), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try

    End Sub


#Region "Events"
    Private Sub cmnuAlle_Click(sender As System.Object, e As System.EventArgs) Handles cmnuAlle.Click
        For Each r As DataGridViewRow In dgFehlende.Rows
            r.Cells("colchk").Value = True
        Next
    End Sub

    Private Sub cmnuKeine_Click(sender As System.Object, e As System.EventArgs) Handles cmnuKeine.Click
        For Each r As DataGridViewRow In dgFehlende.Rows
            r.Cells("colchk").Value = False
        Next
    End Sub

    Private Sub cmnuUmkehr_Click(sender As System.Object, e As System.EventArgs) Handles cmnuUmkehr.Click
        For Each r As DataGridViewRow In dgFehlende.Rows
            ' A DBNull cell counts as unticked, so inverting it ticks the row.
            If IsDBNull(r.Cells("colchk").Value) OrElse r.Cells("colchk").Value = False Then
                r.Cells("colchk").Value = True
            Else
                r.Cells("colchk").Value = False
            End If
        Next
    End Sub


    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click

        Try
            Dim bOK As Boolean = False
            For Each r As DataGridViewRow In dgFehlende.Rows
                If r.Cells("colCHK").Value = True Then
                    ' Each ticked row passes its own LIEGID, together with the fixed object ID
                    ' "000".
                    Dim SQl As String = Dblayer.GetSQLBrandschutzeintrag(m_ds, r.Cells("colLiegID").Value, "000")

                    m_ds.ExcecuteNonQuery(SQl)

                    bOK = True
                End If

            Next

            ' The list is reloaded and the message shown only if at least one row was processed.
            ' If an exception occurs, the loop stops, and the statements already run are not
            ' reloaded into view.
            If bOK = True Then
                LoadDaten()
                MsgBox("Erfolgreich angelegt", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(FFehlendeObjIDsAnlegen), "Fehler beim Anlegen " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub



#End Region


End Class
