' Lets the user pick properties in a grid and moves the fire-safety records of each chosen one
' from its bare ID to the ID with "-001" appended. The constructor keeps the data source, and Load
' first builds the grid columns and then binds all properties to them. The two context-menu
' handlers tick or clear every checkbox. The save button runs Zuweisen, which opens a transaction,
' asks for confirmation and then rewrites the ID in the fire-safety tables, document tables,
' process parameters and appointments. Each step is logged to the history, and everything is
' committed at the end or rolled back on refusal or error.
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL

Public Class FAufObjektabhaengigkeit
    ''' <summary>
    ''' Supplied by the caller and used for every query, update and the transaction in Zuweisen.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    Private m_dt As DataTable
    Sub New(ByVal ds As TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        ' Because columns are not generated, the grid shows only the columns that LoadStruktur
        ' adds.
        dgDaten.AutoGenerateColumns = False

    End Sub
    Private Sub FAufObjektabhaengigkeit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' LoadStruktur must run before LoadDaten so that the columns exist when the DataSource
            ' is set.
            LoadStruktur()
            LoadDaten()

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAufObjektabhaengigkeit), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadStruktur()
        Try
            ' "colChk" is the name that Zuweisen and both menu handlers use to read and set the
            ' tick of each row.
            FMCommon.AddCheckboxColumnToDG(dgDaten, "colChk", "", "", 25, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colLiegID", "Lieg-ID", "liegid", 80, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colWirtschaftskoerper", "Wirtschaftskoerper", "wirtschaftskoerper", 80, 220, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAufObjektabhaengigkeit), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadDaten()
        Try
            Dim dt As DataTable = FMLiegenschaftsLayer.GetAlleLiegenschaften(m_ds, "LIEGID")
            m_dt = dt
            dgDaten.DataSource = m_dt
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAufObjektabhaengigkeit), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

#Region "Zuweisen"

    ''' <summary>
    ''' Setting values from the menu handlers also raises this event and enables saving. For a user
    ''' click, the checkbox value counts as changed only once the edit is committed, for example
    ''' when the cell loses focus.
    ''' </summary>
    Private Sub dgDaten_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgDaten.CellValueChanged
        cmdSave.Enabled = True
    End Sub
    Private Sub Zuweisen()

        ' The transaction is opened before the question is shown, so every path below must end in
        ' a commit or a rollback.
        m_ds.BeginTransaction()
        Try
            Dim result As MsgBoxResult = MsgBox("Wollen Sie die Daten(Brandschutzbuch) wirklich auf Objektabhängigkeit umstellen? ", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
            If result = MsgBoxResult.Yes Then

                Dim selliste As New List(Of String)
                ' The current user's ID is stored with every history entry written in this run.
                Dim da As Integer = DRARALIOSecurityProvider.CurrentUser.ID
                For Each dgRow As DataGridViewRow In dgDaten.Rows
                    Dim drv As DataRowView = DirectCast(dgRow.DataBoundItem, DataRowView)
                    ' Each ticked row contributes its "liegid" to selliste, and the rest are
                    ' ignored.
                    If dgRow.Cells("colCHK").Value = True Then
                        selliste.Add(CStr(drv("liegid")))
                    End If
                Next
                'Alle Eltern Liegenschaften holen die bis jetzt keine Objekte hatten 
                Dim sql As String = "select distinct rkv_id as liegid from t_brandschutzbuch"
                ' sell holds every rkv_id already present in t_brandschutzbuch. A selected ID that
                ' is not in this list is skipped without any change or message. List.Contains
                ' compares case-sensitively.
                Dim dt As DataTable = m_ds.RunQuery(sql)
                Dim sell As New List(Of String)
                For Each dr As DataRow In dt.Rows
                    sell.Add(dr("liegid").ToString)
                Next
                For Each el As String In selliste
                    If sell.Contains(el) = True Then
                        'Update Brandschutzbuch
                        Dim ziel As String = el & "-001"
                        ' Single quotes are doubled so that the IDs can be placed inside T-SQL
                        ' string literals.
                        Dim elSql As String = el.Replace("'", "''")
                        Dim zielSql As String = ziel.Replace("'", "''")
                        sql = "update t_brandschutzbuch set rkv_id='" & zielSql & "' where rkv_id='" & elSql & "'"
                        ' The SQL is logged before it runs, with its quotes doubled once more.
                        ' Notice that the tables below name the column either rkv_id or rkvid, and
                        ' each statement must use the spelling of its own table.
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_brandschutzbuch", sql.Replace("'", "''"), da)
                        m_ds.ExcecuteNonQuery(sql)

                        sql = "update T_Brandschutzbuch_Brandabschnitt set rkvid='" & zielSql & "' where rkvid='" & elSql & "'"
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_Brandschutzbuch_Brandabschnitt", sql.Replace("'", "''"), da)
                        m_ds.ExcecuteNonQuery(sql)

                        sql = "update T_Brandschutzbuch_Eigenkontrolle set rkv_id='" & zielSql & "' where rkv_id='" & elSql & "'"
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_Brandschutzbuch_Eigenkontrolle", sql.Replace("'", "''"), da)
                        m_ds.ExcecuteNonQuery(sql)

                        sql = "update T_Brandschutzbuch_EigenkontrollePerson set rkvid='" & zielSql & "' where rkvid='" & elSql & "'"
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_Brandschutzbuch_EigenkontrollePerson", sql.Replace("'", "''"), da)
                        m_ds.ExcecuteNonQuery(sql)

                        sql = "update T_Brandschutzbuch_EigenkontrolleVorgesetzter set rkv_id='" & zielSql & "' where rkv_id='" & elSql & "'"
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_Brandschutzbuch_EigenkontrolleVorgesetzter", sql.Replace("'", "''"), da)
                        m_ds.ExcecuteNonQuery(sql)

                        sql = "update T_Brandschutzbuch_Rundgang  set rkv_id='" & zielSql & "' where rkv_id='" & elSql & "'"
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_Brandschutzbuch_Rundgang", sql.Replace("'", "''"), da)
                        m_ds.ExcecuteNonQuery(sql)

                        sql = "update T_Brandschutzbuch_Uebung  set rkvid='" & zielSql & "' where rkvid='" & elSql & "'"
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_Brandschutzbuch_Uebung", sql.Replace("'", "''"), da)
                        m_ds.ExcecuteNonQuery(sql)

                        'iXDoc Dokumente Ebene Liegenschaften-Buch
                        'aber nur die für den Typ Brandschutz  categoryid=701 and wid=120 and die eventuell schon auf neuer Struktur migriert wurden
                        sql = "select * from t_doc_ext where " & vbCrLf
                        ' The pattern matches any rkv_id that contains "<id>-Buch", for example
                        ' "1234-Buch-5".
                        sql &= " categoryid=701 and wid=120 and rkv_id like '%" & elSql & "-Buch%'" & vbCrLf
                        dt = m_ds.RunQuery(sql)
                        For Each dr As DataRow In dt.Rows
                            Dim rkvNeu As String = ""
                            Dim parts() As String = dr("rkv_id").ToString.Split("-")
                            ' This assumes the form "<id>-Buch-<x>". For example, "1234-Buch-5"
                            ' becomes "1234-001-Buch-5". With fewer than three parts the index
                            ' throws, and the catch rolls back the whole run.
                            rkvNeu = parts(0) & "-001-" & parts(1) & "-" & parts(2)
                            ' Each document is changed in two places: t_doc_ext, found by docid,
                            ' and ixdoc, whose id holds the same docid. Both log entries record
                            ' the old and the new ID.
                            Dim um As New InsertUpateManager(m_ds, "t_doc_ext")
                            um.AddDataParameter("rkv_id", rkvNeu)
                            um.AddWhereParameter("docid", dr("docID"))
                            um.PerformUpdate()
                            FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update Dokumente", "DocID:" & dr("docid") & " sql: " & sql.Replace("'", "''") & " RkvID:" & dr("rkv_id") & " RkvIDNeu:" & rkvNeu, da)
                            um = New InsertUpateManager(m_ds, "ixdoc")
                            um.AddDataParameter("rkvid", rkvNeu)
                            um.AddWhereParameter("id", dr("docid"))
                            um.PerformUpdate()
                            FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update Dokumente ixdoc", "DocID:" & dr("docid") & " sql: " & sql.Replace("'", "''") & " RkvID:" & dr("rkv_id") & " RkvIDNeu:" & rkvNeu, da)
                        Next
                        'iXDoc Dokumente TOM Ebene 

                        sql = "select * from t_doc_ext  " & vbCrLf
                        sql &= " where (categoryid=701 and wid=440 and rkv_id like '" & elSql & "%')" & vbCrLf
                        sql &= "or (categoryid=701 and wid=140  and rkv_id like '" & elSql & "%')" & vbCrLf
                        ' This selects documents of wid 440 or 140, and wid 120 documents that are
                        ' not at the book level, whose rkv_id starts with the ID.
                        sql &= "or (categoryid=701 and wid=120 and rkv_id not like '%-Buch%'  and rkv_id like '" & elSql & "%')" & vbCrLf
                        dt = m_ds.RunQuery(sql)
                        For Each dr As DataRow In dt.Rows
                            Dim rkvNeu As String = ""
                            Dim parts() As String = dr("rkv_id").ToString.Split("-")
                            ' A bare ID gains "-001". Otherwise the new ID is the first part, then
                            ' "-001", then the second part: "1234-05" becomes "1234-001-05".
                            If parts.Length = 1 Then
                                rkvNeu = parts(0) & "-001"
                            Else
                                rkvNeu = parts(0) & "-001-" & parts(1)
                            End If
                            Dim um As New InsertUpateManager(m_ds, "t_doc_ext")
                            um.AddDataParameter("rkv_id", rkvNeu)
                            um.AddWhereParameter("docid", dr("docID"))
                            um.PerformUpdate()
                            FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update Dokumente", "DocID:" & dr("docid") & " sql: " & sql.Replace("'", "''") & " RkvID:" & dr("rkv_id") & " RkvIDNeu:" & rkvNeu, da)
                            um = New InsertUpateManager(m_ds, "ixdoc")
                            um.AddDataParameter("rkvid", rkvNeu)
                            um.AddWhereParameter("id", dr("docid"))
                            um.PerformUpdate()
                            FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update Dokumente ixdoc", "DocID:" & dr("docid") & " sql: " & sql.Replace("'", "''") & " RkvID:" & dr("rkv_id") & " RkvIDNeu:" & rkvNeu, da)
                        Next
                        'T_PM_EVROOT
                        sql = "Update T_PM_EVROOT" & vbCrLf
                        ' Params is xml, so it is cast to text for REPLACE and back to xml. Every
                        ' value that starts with the property ID (">" & ID) is changed, not a longer
                        ' ID or number that holds it.
                        sql &= "set Params = convert(xml,replace(CONVERT(nvarchar(max),params),'>" & elSql & "','>" & zielSql & "'))" & vbCrLf
                        ' Only rows in the Brandschutzbuch area with statusnum at most 30 whose
                        ' params text contains ">" followed by the ID are changed. Here the
                        ' history entry is written after the statement runs.
                        sql &= "where bereich='Brandschutzbuch'  and statusnum <=30 and convert(nvarchar(max),Params) like '%>" & elSql & "%'" & vbCrLf

                        m_ds.ExcecuteNonQuery(sql)
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update Prozesse", sql.Replace("'", "''"), da)
                        'Termine
                        sql = "Update t_fm_termine" & vbCrLf
                        ' Only texts that start with the property ID are changed, and only that
                        ' start. Rows holding "<id>-000" are left out here, because this would turn
                        ' them into "<id>-001-000". The next statement handles those rows. Example:
                        ' "1234" becomes "1234-001".
                        sql &= "set zuidtext = '" & elSql & "-001' + substring(zuidtext," & el.Length + 1 & ",4000)" & vbCrLf
                        sql &= "where bereich Like '%brand%'" & vbCrLf
                        sql &= "and zuidtext like '" & elSql & "%'" & vbCrLf
                        sql &= "and ZuIDText not like '" & elSql & "-000%'" & vbCrLf
                        m_ds.ExcecuteNonQuery(sql)
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_fm_termine", sql.Replace("'", "''"), da)
                        sql = "Update t_fm_termine" & vbCrLf
                        ' The start position skips the ID plus the four characters "-000".
                        ' Example: "1234-000-7" keeps "-7" and becomes "1234-001-7". This must run
                        ' after the first statement: if it ran first, the first statement would
                        ' turn "1234-001-7" into "1234-001-001-7".
                        sql &= "set zuidtext = '" & elSql & "-001' + substring(zuidtext," & el.Length + 5 & ",4000)" & vbCrLf
                        sql &= "where bereich Like '%brand%'" & vbCrLf
                        sql &= "and zuidtext like '" & elSql & "%'" & vbCrLf
                        sql &= "and ZuIDText  like '" & elSql & "-000%'" & vbCrLf
                        m_ds.ExcecuteNonQuery(sql)
                        FMCommon.InsertIntoHistory(m_ds, "Brandschutz", "Update Brandschutzbuch auf Objektabhängig", "Update T_fm_termine", sql.Replace("'", "''"), da)
                    End If

                Next
                ' The commit comes only after every selected property has been processed, so a
                ' failure on any one of them undoes all the earlier ones too.
                m_ds.CommitTransaction()
                MsgBox("Die Änderungen wurden erfolgreich durchgeführt", MsgBoxStyle.Information)

            Else
                ' Answering No ends the transaction opened before the question, without changes.
                m_ds.RollbackTransaction()
            End If
        Catch ex As Exception
            ' Any exception, including a malformed document ID above, discards all changes made in
            ' this run before the error is shown.
            m_ds.RollbackTransaction()
            TORTERIO.LogHandler.ShowError(GetType(FAufObjektabhaengigkeit), "Fehler beim Zuweisen " & vbCrLf & "Änderungen wurden zurückgesetzt" & ex.Message, ex)
        End Try
    End Sub

#End Region

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Zuweisen()
    End Sub

    Private Sub cmnuAlle_Click(sender As Object, e As EventArgs) Handles cmnuAlle.Click
        Try

            For Each dgRow As DataGridViewRow In dgDaten.Rows
                ' Each assignment raises CellValueChanged, which enables cmdSave.
                dgRow.Cells("colChk").Value = True
            Next

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAufObjektabhaengigkeit), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuKeine_Click(sender As Object, e As EventArgs) Handles cmnuKeine.Click
        Try

            For Each dgRow As DataGridViewRow In dgDaten.Rows
                dgRow.Cells("colChk").Value = False
            Next

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAufObjektabhaengigkeit), "Fehler " & ex.Message, ex)
        End Try
    End Sub
End Class
