' Lists each LIEGID in T_Brandschutz with its comma-joined object IDs, its Wirtschaftskoerper and
' a checkbox, so the user can pick properties to carry over. On load the grid columns are built
' first and then the query result is bound to the grid. Editing a cell enables Save, and Save asks
' for confirmation before Speichern runs. For each checked row, Speichern copies the fields of the
' object '101' record onto the object '000' record of the same LIEGID. It then repoints document
' rkv_id values, training rows and appointments to the '000' form.
Imports TORTERIO, System


Public Class FDatenuebernahme
    ''' <summary>
    ''' Data source passed to the constructor; every query and update in the form goes through it.
    ''' </summary>
    Private m_ds As XMLStructure.TORTERIODataSource
    ''' <summary>
    ''' Query result bound to dgLieg; Speichern reads the checkbox state back from its rows.
    ''' </summary>
    Private m_dt As DataTable

    Public Sub New(ByVal ds As XMLStructure.TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.m_ds = ds
        ' Without this the grid would add a column for every field of m_dt next to those built in
        ' LoadStruktur.
        dgLieg.AutoGenerateColumns = False
    End Sub

    Private Sub fDatenuebernahme_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try

            ' The columns must exist before LoadDaten sets DataSource, so this order matters.
            Me.LoadStruktur()
            Me.LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FDatenuebernahme), "Fehler beim Laden " + ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadStruktur()
        Try
            BLL.FMCommon.AddCheckboxColumnToDG(dgLieg, "colCHK", "", "chk", 25, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            BLL.FMCommon.AddTextboxColumnToDG(dgLieg, "colLiegid", "LIEG-ID", "liegid", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            BLL.FMCommon.AddTextboxColumnToDG(dgLieg, "colObjIDs", "Objekt-ID", "objektids", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            BLL.FMCommon.AddTextboxColumnToDG(dgLieg, "colWirtschaftskoerper", "Wirtschaftskörper", "wirtschaftskoerper", 10, 50, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

        Catch ex As Exception
            LogHandler.ShowError(GetType(FDatenuebernahme), "Fehler beim Laden der Struktur " + ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadDaten()
        Try
            Dim sqlLoad As String = ""
            ' The FOR XML PATH('') subquery joins every Objekt_ID of the same LIEGID, each
            ' followed by a comma, so objects 000 and 101 give "000,101,". Every row of one LIEGID
            ' yields the same values, so DISTINCT leaves one row per LIEGID.
            sqlLoad &= "select distinct b2.LIEGID, (select Objekt_ID + ',' as [text()] from T_Brandschutz b1 where b1.LIEGID=b2.LIEGID order by Objekt_ID for xml path('')) as objektids" & ControlChars.NewLine
            ' Gives every row the string 'false', so each checkbox starts unticked.
            sqlLoad &= " ,lieg.Wirtschaftskoerper,'false' as chk" & ControlChars.NewLine
            sqlLoad &= " from T_Brandschutz b2" & ControlChars.NewLine
            ' A LEFT JOIN keeps LIEGIDs that have no T_LIEGENSCHAFT row; their Wirtschaftskoerper
            ' is null.
            sqlLoad &= " left join T_LIEGENSCHAFT lieg on b2.LIEGID=lieg.LIEGID" & ControlChars.NewLine
            sqlLoad &= " order by b2.LIEGID" & ControlChars.NewLine
            m_dt = m_ds.RunQuery(sqlLoad)
            dgLieg.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FDatenuebernahme), "Fehler beim Laden der Daten " + ex.Message, ex)
        End Try
    End Sub
    Private Sub dgLieg_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLieg.CellContentClick
        Try
            ' Header clicks report index -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgLieg.Columns(e.ColumnIndex).Name = "colDelete" Then
                    MsgBox("Wollen Sie die Einheit wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FDatenuebernahme), "Fehler" + ex.Message, ex)
        End Try
    End Sub

    Private Sub dgLieg_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLieg.CellValueChanged
        Me.cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil; Nothing and DBNull both give an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub Speichern()
        Try
            Dim liegids As String = ""
            ' Reads the bound DataTable rather than the grid rows; DataRow column lookup ignores
            ' case, so "chk" and "CHK" are the same column.
            For Each dr As DataRow In dgLieg.DataSource.rows
                ' Rows whose chk is null are skipped; the 'false' string from the query converts
                ' to False here.
                If Not IsDBNull(dr.Item("chk")) AndAlso dr.Item("CHK") = True Then
                    liegids &= dr.Item("LiegID") & ","
                    Dim soll_info As String = ""
                    Dim soll_chk As String = "select * from t_brandschutz where objekt_id='101' and LIEGID <> '001112'" & ControlChars.NewLine
                    soll_chk &= "and liegid='" & SqlText(dr.Item("liegid")) & "'" & ControlChars.NewLine
                    Dim soll_dt As DataTable = m_ds.RunQuery(soll_chk)
                    For Each soll_dr As DataRow In soll_dt.Rows
                        Dim im As New BLL.InsertUpateManager(m_ds, "T_brandschutz")
                        For Each lst_col As DataColumn In soll_dt.Columns
                            ' Key columns and auto_id are left out, so the target row keeps its
                            ' own identity while taking every other field.
                            If Not lst_col.ColumnName.ToLower = "liegid" AndAlso Not lst_col.ColumnName.ToLower = "objekt_id" AndAlso Not lst_col.ColumnName.ToLower = "auto_id" Then
                                soll_info &= lst_col.ColumnName & " " & soll_dr.Item(lst_col.ColumnName) & ControlChars.NewLine
                                ' Values are passed as strings; DBNull.ToString gives an empty
                                ' string.
                                im.AddDataParameter(lst_col.ColumnName, soll_dr.Item(lst_col.ColumnName).ToString)
                            End If
                        Next
                        im.AddWhereParameter("liegid", soll_dr.Item("liegid"))
                        ' The target is the '000' record of the same LIEGID; if several '101' rows
                        ' match, each updates it in turn and the last one wins.
                        im.AddWhereParameter("objekt_id", "000")
                        im.PerformUpdate()
                    Next
                    Dim sql As String = "select * from t_doc_ext" & ControlChars.NewLine
                    sql &= " where CategoryID=701 and wid in (109,110,111,122,123,124,125,126,127,128,129,130,131)" & ControlChars.NewLine
                    ' Matches documents whose rkv_id begins with the LIEGID in its first six
                    ' characters.
                    sql &= "and left(rkv_id,6)='" & SqlText(dr.Item("liegid")) & "'"
                    Dim objdt As DataTable = m_ds.RunQuery(sql)
                    For Each objdr As DataRow In objdt.Rows
                        Dim arr As String() = objdr.Item("rkv_id").ToString.Split("-"c)
                        Dim im As New BLL.InsertUpateManager(m_ds, "t_doc_ext")
                        ' Keeps only the part before the first dash, so "001234-101" becomes
                        ' "001234-000"; any further segments are dropped.
                        im.AddDataParameter("rkv_id", arr(0) & "-000")
                        im.AddWhereParameter("docid", objdr.Item("docid"))
                        im.PerformUpdate()
                    Next
                    Dim brs_sql As String = "select * from T_Brandschutz_Schulung"
                    Dim brs_dt As DataTable = m_ds.RunQuery(brs_sql)
                    ' Every training row is loaded; the query below finds only the '000' record
                    ' for rows whose brs_autoid points into the current LIEGID, so rows of other
                    ' LIEGIDs find nothing and stay unchanged.
                    For Each brs_dr As DataRow In brs_dt.Rows
                        Dim cmd As String = ""
                        cmd &= "Select auto_id from t_brandschutz " & ControlChars.NewLine
                        cmd &= "where liegid in (select liegid from t_brandschutz where auto_id=" & brs_dr.Item("brs_autoid") & ")" & ControlChars.NewLine
                        cmd &= "and [Objekt_ID] = '000'" & ControlChars.NewLine
                        cmd &= "and liegid='" & SqlText(dr.Item("liegid")) & "'"
                        Dim lst_DrAutoid As DataRow = m_ds.GetFirstRow(cmd)
                        ' No '000' record means the training row keeps its brs_autoid.
                        If Not lst_DrAutoid Is Nothing Then
                            Dim imtbsb As New BLL.InsertUpateManager(m_ds, "T_Brandschutz_Schulung")
                            imtbsb.AddDataParameter("brs_autoid", lst_DrAutoid.Item("auto_id"))
                            imtbsb.AddWhereParameter("id", brs_dr.Item("id"))
                            imtbsb.PerformUpdate()
                        End If
                    Next

                    sql = "select * from t_doc_ext" & ControlChars.NewLine
                    ' Second group of documents, rewritten the same way as the first.
                    sql &= " where CategoryID=701 and wid in (105,106,107,108)"
                    sql &= "and left(rkv_id,6)='" & SqlText(dr.Item("liegid")) & "'"
                    objdt = m_ds.RunQuery(sql)
                    For Each objdr As DataRow In objdt.Rows
                        Dim arr As String() = objdr.Item("rkv_id").ToString.Split("-"c)
                        Dim im As New BLL.InsertUpateManager(m_ds, "t_doc_ext")
                        im.AddDataParameter("rkv_id", arr(0) & "-000")
                        im.AddWhereParameter("docid", objdr.Item("docid"))
                        im.PerformUpdate()
                    Next

                    sql = "select  * from t_doc_ext where CategoryID=1460" & ControlChars.NewLine
                    sql &= "and left(rkv_id,6)='" & SqlText(dr.Item("liegid")) & "'"
                    objdt = m_ds.RunQuery(sql)
                    For Each objdr As DataRow In objdt.Rows
                        Dim arr As String() = objdr.Item("rkv_id").ToString.Split("-"c)
                        Dim im As New BLL.InsertUpateManager(m_ds, "t_doc_ext")
                        ' Keeps the third segment, so "001234-101-7" becomes "001234-000-7". An
                        ' rkv_id with fewer than three segments raises IndexOutOfRangeException,
                        ' which ends Speichern in its Catch and skips the remaining work.
                        im.AddDataParameter("rkv_id", arr(0) & "-000-" & arr(2))
                        im.AddWhereParameter("docid", objdr.Item("docid"))
                        im.PerformUpdate()
                    Next

                    ' Brandschutz appointments other than 'Dokument' whose zuidtext starts with
                    ' the LIEGID.
                    Dim sqlterm As String = "select * from t_fm_termine where bereich='Brandschutz' and tername <> 'Dokument' " & ControlChars.NewLine
                    sqlterm &= "and left(zuidtext,6)='" & SqlText(dr.Item("liegid")) & " '"
                    Dim sqlermindt As DataTable = m_ds.RunQuery(sqlterm)
                    Dim fmTerminarray As String = ""
                    For Each lstr As DataRow In sqlermindt.Rows
                        Dim cmd As String = ""
                        cmd &= "Select auto_id from t_brandschutz " & ControlChars.NewLine
                        ' zuid holds a t_brandschutz auto_id; the query finds the '000' record of
                        ' that record's LIEGID.
                        cmd &= "where liegid in (select liegid from t_brandschutz where auto_id=" & lstr.Item("zuid") & ")" & ControlChars.NewLine
                        cmd &= "and [Objekt_ID] = '000'" & ControlChars.NewLine
                        Dim lst_DrAutoid As DataRow = m_ds.GetFirstRow(cmd)
                        If Not lst_DrAutoid Is Nothing Then
                            Dim im As New BLL.InsertUpateManager(m_ds, "T_fm_termine")
                            im.AddDataParameter("zuid", lst_DrAutoid.Item("auto_id"))
                            Dim arr As String() = lstr.Item("zuidtext").ToString.Split("-"c)
                            ' zuidtext is rewritten to its first segment plus "-000", the same way
                            ' as rkv_id above.
                            im.AddDataParameter("zuidtext", arr(0) & "-000")
                            im.AddWhereParameter("id", lstr.Item("id"))
                            im.PerformUpdate()

                        Else
                            fmTerminarray &= lstr.Item("zuid") & ControlChars.NewLine
                        End If

                    Next
                End If
            Next
            ' Shown only when every checked row finished without an exception.
            MsgBox("Abgleich durchgeführt", MsgBoxStyle.Information)
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler bei der Übernahme " + ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Speichern runs only after the user answers Yes.
        If MsgBox("Wollen Sie die Daten wirklich übernehmen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Me.Speichern()
        End If
    End Sub

End Class
