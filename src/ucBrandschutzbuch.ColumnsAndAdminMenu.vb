Imports System.Windows.Forms
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.BLL.Documents
Imports TORTERIO.PlugInLib
Imports DRARALIOSecure
Imports Microsoft.Reporting.WinForms


Partial Public Class ucBrandschutzbuch
    Inherits UserControl

    ''' <summary>
    ''' Builds a link column of the program's own link type, copies every argument onto it and
    ''' appends it to the end of dg.Columns. Spaltenname becomes the key for later lookups by name,
    ''' and Datenfeldname binds the cells to that field of the grid's data source.
    ''' </summary>
    Public Shared Sub dgAddLinkColumn(dg As DataGridView, Spaltenname As String, Headertext As String,
                                             Datenfeldname As String, Spaltenbreite As Integer,
                                             Optional auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None,
                                             Optional onlyread As Boolean = False, Optional Visible As Boolean = True)
        Dim dgc As New TORTERIO.TORTERIO_LinkColumn
        dgc.Width = Spaltenbreite
        dgc.Name = Spaltenname
        dgc.HeaderText = Headertext
        dgc.DataPropertyName = Datenfeldname
        dgc.AutoSizeMode = auffuellen
        dgc.ReadOnly = onlyread
        dgc.Visible = Visible
        dg.Columns.Add(dgc)
    End Sub

    ''' <summary>
    ''' Spalte mit Checkboxes einfügen
    ''' </summary>
    ''' <param name="dg">Aufträgs-Liste</param>
    ''' <param name="Spaltenname">Name der Spalte, die später referenziert werden soll</param>
    ''' <param name="Headertext">Angezeigter Header-Text</param>
    ''' <param name="Datenfeldname">Datenfeld, das in der Spalte angezeigt werden soll</param>
    ''' <param name="Spaltenbreite">Spaltenbreite in Pixeln</param>
    ''' <param name="auffuellen">Soll die Spalte aufgefüllt werden </param>
    ''' <param name="onlyread">Spalte nur lesbar</param>
    Public Shared Sub dgAddCheckBoxColumn(dg As DataGridView, Spaltenname As String, Headertext As String,
                                             Datenfeldname As String, Spaltenbreite As Integer,
                                             Optional auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None,
                                             Optional onlyread As Boolean = False, Optional Visible As Boolean = True)
        ' Same pattern as the link helper, but with a checkbox column, so the bound field is shown
        ' as a ticked or unticked box; with auffuellen left at None the column keeps exactly
        ' Spaltenbreite pixels.
        Dim dgc As New DataGridViewCheckBoxColumn
        dgc.Name = Spaltenname
        dgc.Width = Spaltenbreite
        dgc.HeaderText = Headertext
        dgc.DataPropertyName = Datenfeldname
        dgc.AutoSizeMode = auffuellen
        dgc.ReadOnly = onlyread
        dgc.Visible = Visible
        dg.Columns.Add(dgc)
    End Sub

    ''' <summary>
    ''' Spalte mit Datumsanzeige erstellen
    ''' </summary>
    ''' <param name="dg">Aufträgs-Liste</param>
    ''' <param name="Spaltenname">Name der Spalte, die später referenziert werden soll</param>
    ''' <param name="Headertext">Angezeigter Header-Text</param>
    ''' <param name="Datenfeldname">Datenfeld, das in der Spalte angezeigt werden soll</param>
    ''' <param name="Spaltenbreite">Spaltenbreite in Pixeln</param>
    ''' <param name="auffuellen">Soll die Spalte aufgefüllt werden </param>
    ''' <param name="onlyread">Spalte nur lesbar</param>
    Public Shared Sub dgAddDatumColumn(dg As DataGridView, Spaltenname As String, Headertext As String,
                                             Datenfeldname As String, Spaltenbreite As Integer,
                                             Optional auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None,
                                             Optional onlyread As Boolean = False, Optional Visible As Boolean = True)
        ' Uses the calendar column type from GarlaRen for the date field; apart from the column
        ' type, it is configured exactly like the other column helpers.
        Dim dgc As New GarlaRen.CalendarColumn()

        dgc.Name = Spaltenname
        dgc.Width = Spaltenbreite
        dgc.HeaderText = Headertext
        dgc.DataPropertyName = Datenfeldname
        dgc.AutoSizeMode = auffuellen
        dgc.ReadOnly = onlyread
        dgc.Visible = Visible
        dg.Columns.Add(dgc)
    End Sub


    ''' <summary>
    ''' Combo-Box als Spalte in einem DataGrid einfügen
    ''' </summary>
    ''' <param name="dg">Aufträgs-Liste</param>
    ''' <param name="Spaltenname">Name der Spalte, die später referenziert werden soll</param>
    ''' <param name="Headertext">Angezeigter Header-Text</param>
    ''' <param name="Datenfeldname">Datenfeld, das in der Spalte angezeigt werden soll</param>
    ''' <param name="Breite">Spaltenbreite in Pixeln</param>
    ''' <param name="datasource">Datenquelle der Combobox-Einträge</param>
    ''' <param name="DisplayMember">Feldname, der die anzuzeigenden Texte enthält</param>
    ''' <param name="ValueMember">Feldname, der die interne ID enthält</param>
    ''' <param name="auffuellen">Soll die Spalte aufgefüllt werden </param>
    ''' <param name="FormatStyle">Wie sollen die Einträge formatiert werden?</param>
    ''' <param name="Alignment">Ausrichtung innerhalb der Zelle</param>
    Public Shared Sub AddCmbBoxColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Datenfeldname As String, Breite As Integer, datasource As Object, DisplayMember As String, ValueMember As String,
        Optional auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None,
                                             Optional onlyread As Boolean = False, Optional Visible As Boolean = True, Optional FormatStyle As String = "",
        Optional Alignment As DataGridViewContentAlignment = Nothing)
        ' Unlike the other helpers, the cells show entries from a separate list: datasource
        ' supplies the entries, DisplayMember names the field whose text is shown, and ValueMember
        ' names the field whose value is stored in Datenfeldname of the grid row.
        Dim dgc As DataGridViewComboBoxColumn
        dgc = New DataGridViewComboBoxColumn
        dgc.Width = Breite
        dgc.Name = Spaltenname
        dgc.HeaderText = Headertext
        dgc.DataPropertyName = Datenfeldname
        dgc.AutoSizeMode = auffuellen
        dgc.ReadOnly = onlyread
        dgc.Visible = Visible
        ' DataSource is assigned before DisplayMember and ValueMember, so both member names refer
        ' to fields of that list.
        dgc.DataSource = datasource
        dgc.DisplayMember = DisplayMember
        dgc.ValueMember = ValueMember
        ' An empty FormatStyle keeps the column's default cell format instead of setting an empty
        ' format string.
        If FormatStyle <> String.Empty Then
            dgc.DefaultCellStyle.Format = FormatStyle
        End If
        ' The Optional default Nothing for an enum is 0, which is
        ' DataGridViewContentAlignment.NotSet, so a caller who passes no alignment gets the
        ' inherited alignment.
        dgc.DefaultCellStyle.Alignment = Alignment
        dg.Columns.Add(dgc)

    End Sub

    ''' <summary>
    ''' Zeichenketten Zählen in Texten
    ''' </summary>
    ''' <param name="Text">Suchbereich</param>
    ''' <param name="Find">Zu Findender Text</param>
    ''' <param name="CompareType">Vergleichsmodus: System.StringComparison.CurrentCultureIgnoreCase: "case in-sensitive, current culture"
    ''' System.StringComparison.Ordinal: "case sensitive"</param>
    ''' <returns>Integer -1 bei Fehler sonst ermittelte Anzahl</returns>
    ''' <remarks>System.StringComparison.CurrentCultureIgnoreCase
    ''' </remarks>
    Public Shared Function StringCount(ByVal Text As String, ByVal Find As String, ByVal CompareType As System.StringComparison) As Integer
        ' Counts matches by walking IndexOf forward one character past each hit, so overlapping
        ' matches are counted. Example: Text "aaa", Find "aa": the search from 0 finds 0, the
        ' search from 1 finds 1, and the search from 2 finds nothing, so 2 is returned.
        Try

            ' An empty Find is rejected with -1 because IndexOf matches an empty string at every
            ' start position, so the loop could not advance past hits in the normal way.
            If IsNothing(Find) OrElse Find.Length = 0 Then
                Return -1
            End If
            Dim nPosition As Integer = -1

            Dim nCounter As Integer = 0

            Do
                ' nPosition starts at -1 so the first search begins at index 0; once nPosition + 1
                ' equals Text.Length, IndexOf returns -1 and the loop ends.
                nPosition = Text.IndexOf(Find, nPosition + 1, CompareType)
                If nPosition >= 0 Then
                    nCounter += 1
                End If
            Loop While nPosition >= 0

            Return nCounter
        Catch ex As Exception
            ' After the message box the function reaches End Function without a Return, so the
            ' caller receives the Integer default 0 in this case.
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Opens the modal document dialog for one Brandschutzbuch position. Documents are keyed as RKV
    ''' id &amp; "-Buch-" &amp; PosNr, so RKV id "R1" with PosNr "17" gives "R1-Buch-17". Documents
    ''' attached to the position's definition are added as extra entries.
    ''' </summary>
    Private Sub LoadDokumente(PosNr As String, tShowAdd As Boolean, tShowEntfernenCol As Boolean)
        Try
            Dim SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
            Dim SecPolicyBrandschutzbuchInherited As DRARALIOSecurityPolicy
            ' The caller's flags for the add link and the remove column are overridden to False
            ' when this control's policy denies writing or its GroupLevel is 200, whatever the
            ' caller asked for.
            If m_SecPolicyBrandschutzbuch.AllowWrite = False OrElse m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                tShowAdd = False
                tShowEntfernenCol = False
            End If
            ' Two policies are fetched: one for the current project id and one inherited without a
            ' project.
            SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", Me.m_RKVID)
            SecPolicyBrandschutzbuchInherited = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")

            ' The dialog is allowed to write when either the project-dependent policy or the
            ' inherited policy allows writing.
            Dim f As New TORTERIO.BLL.DRARALIO.FDoc(Me.m_ds, Me.m_pluginmanager, m_DocCatID, m_DocWID, Me.m_RKVID & "-Buch-" & PosNr, SecPolicyBrandschutzbuch.AllowWrite Or SecPolicyBrandschutzbuchInherited.AllowWrite)

            ' The server path, verify path, timeout in seconds and use flag are read as settings,
            ' each key paired with a default value.
            f.DocServerPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")

            f.DocServerVerifyPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
            f.DocServerTimeOut = TORTERIO.PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120)
            f.DocServerUse = TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True)
            f.ShowAddLink = tShowAdd
            f.ShowEntfernenColumn = tShowEntfernenCol
            f.DocAssignType = DocumentAssignType.BrandschutzbuchDetail
            ' The validity period object gets the position number, the same key prefix, the year
            ' selected in cbjahr and the whole-year flag, so the dialog can evaluate document
            ' periods for that year.
            Dim regeldate As New Dokumentenlaufzeit(m_ds, True, PosNr, m_RKVID & "-Buch-", "Brandschutz", "Brandschutzbuch", cbjahr.SelectedValue, m_UseGanzesJahrBeiDokumente)
            f.DokLaufzeit = regeldate
            ' Documents of the definition are stored under the key "Brandschutzbuchdef-" & PosNr;
            ' their docid values are collected so the dialog can list them next to the position's
            ' own documents.
            Dim Strsql As String = "select * from t_doc_ext where rkv_id='Brandschutzbuchdef-" & PosNr & "'"
            Dim dtdef As DataTable = m_ds.RunQuery(Strsql)
            Dim _lst = New List(Of Integer)
            For Each dr As DataRow In dtdef.Rows
                _lst.Add(dr("docid"))
            Next
            f.ZusaetzlicheDokumente = _lst
            ' ShowDialog blocks until the dialog closes, and only then is it disposed.
            f.ShowDialog()
            f.Dispose()
            f = Nothing
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Laden der Dokumenten " & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmnuAltdaten_Click(sender As Object, e As EventArgs) Handles cmnuAltdaten.Click
        Try
            ' Only an explicit Yes continues; any other answer leaves the data untouched.
            If MsgBox("Wollen Sie die Dokumente wirklich an die neue Struktur(ohne Jahr) anpassen?" & vbCrLf & "Jahr wird in die neuen Spalten geschrieben", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            ' Category 701 with WID 120 selects the same document group that the cleanup command
            ' works on.
            Dim sql As String = "select * from t_doc_Ext where CategoryID=701 and WID = 120 "
            Dim DtDOkumente As DataTable = m_ds.RunQuery(sql)
            For Each drx As DataRow In DtDOkumente.Rows
                ' Keys of the form "A-Y-B" are rewritten to "A-B", and the middle part Y is
                ' treated as the year. Keys with two parts or fewer are skipped, and parts after
                ' the third are dropped from the new key.
                Dim strs() As String = drx("rkv_id").ToString.Split("-")
                If strs.Length > 2 Then
                    Dim Manger As New InsertUpateManager(m_ds, "T_doc_ext")
                    Manger.AddDataParameter("rkv_id", strs(0) & "-" & strs(2))
                    ' The period is filled from the year only where it is still empty: start on 1
                    ' January and end on 31 December of year Y. CInt throws if Y is not numeric,
                    ' which ends the whole loop in the Catch, while rows already updated stay
                    ' changed.
                    If IsDBNull(drx("laufzeitvon")) Then
                        Dim dvon As New Date(CInt(strs(1)), 1, 1)
                        Manger.AddDataParameter("laufzeitvon", dvon)
                    End If
                    If IsDBNull(drx("laufzeitBis")) Then
                        Dim Dbis As New Date(CInt(strs(1)), 12, 31)
                        Manger.AddDataParameter("laufzeitbis", Dbis)
                    End If
                    ' The update is limited to the one row by docid, category and WID, so the
                    ' rkv_id is rewritten for that row even when both period columns were already
                    ' set.
                    Manger.AddWhereParameter("docid", drx("docid"))
                    Manger.AddWhereParameter("categoryid", drx("categoryid"))
                    Manger.AddWhereParameter("wid", drx("wid"))
                    Manger.PerformUpdate()
                End If
            Next
            MsgBox("Abgleich erfolgreich", MsgBoxStyle.Information)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmdVerwaltung_Click(sender As Object, e As EventArgs) Handles cmdVerwaltung.Click
        ' Opens the admin menu at offset 10,10 relative to the button that raised the click.
        cmsVerwaltung.Show(sender, 10, 10)
    End Sub

    Private Sub cmnuNormenEdit_Click(sender As Object, e As EventArgs) Handles cmnuNormenEdit.Click
        Try
            ' Opens the standards editor as a modal dialog centred on its parent; nothing in this
            ' control is reloaded afterwards.
            Dim fnorm As New FOgrpEdit(m_ds)
            fnorm.StartPosition = FormStartPosition.CenterParent
            fnorm.ShowDialog()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Bearbeiten der Normen " & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmnuBranddefEdit_Click(sender As Object, e As EventArgs) Handles cmnuBranddefEdit.Click
        Try
            Dim fdefEdit As New FDefEdit(m_ds, m_pluginmanager)
            fdefEdit.StartPosition = FormStartPosition.CenterParent
            fdefEdit.Icon = BRSMain.DialogIcon
            fdefEdit.ShowDialog()
            fdefEdit.Dispose()
            ' The definitions may have changed in the dialog, so LoadDaten reloads the control's
            ' data after the dialog closes. Failures here are only logged, while the other
            ' commands show the error to the user.
            LoadDaten()
        Catch ex As Exception
            LogHandler.LogError(GetType(ucBrandschutzbuch), "Fehler beim Beabeiten der Definitionen", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Relinks old documents whose key still holds a definition number instead of a book id. A key
    ''' "R1-B5" is looked up as brandnr "B5" in the definition rows; if that row has autoid 42, the
    ''' key becomes "R1-Buch-42". Only keys with exactly two parts are handled.
    ''' </summary>
    Private Sub cmnBereinigung_Click(sender As Object, e As EventArgs) Handles cmnBereinigung.Click
        Try
            Dim counter As Integer = 0
            Dim sql As String = ""
            sql = sql & "select  * " & vbCrLf
            sql = sql & "from T_DOC_EXT " & vbCrLf
            sql = sql & "where CategoryID=701 and WID=120 " & vbCrLf
            sql = sql & "and RKV_ID not like '%-Buch-%'" & vbCrLf
            Dim dt As DataTable = m_ds.RunQuery(sql)
            For Each dr As DataRow In dt.Rows
                Dim strs() As String
                strs = dr("rkv_id").ToString.Split("-")
                If strs.Length = 2 Then
                    Dim sql2 As String = "select * from t_Brandschutzbuch " & vbCrLf
                    ' Single quotes in the number are doubled so the value stays inside the SQL
                    ' string literal.
                    sql2 = sql2 & "where rkv_id='DRARALIO_DEF'  and brandnr='" & strs(1).Replace("'", "''") & "'" & vbCrLf
                    Dim dt2 As DataTable = m_ds.RunQuery(sql2)
                    ' A document is moved only if the definition row exists in the table and the
                    ' number is also a key of m_DicDef; the first matching row's autoid is used.
                    If dt2.Rows.Count > 0 AndAlso m_DicDef.ContainsKey(strs(1)) Then
                        Dim newbsb As New InsertUpateManager(m_ds, "T_DOC_EXT")
                        newbsb.AddDataParameter("rkv_id", strs(0) & "-Buch-" & dt2.Rows(0)("autoid"))
                        newbsb.AddWhereParameter("categoryid", 701)
                        newbsb.AddWhereParameter("wid", 120)
                        newbsb.AddWhereParameter("docid", dr("docid"))
                        newbsb.PerformUpdate()
                        ' The index table holds the same key under rkvid with the docid as id, so
                        ' it is updated to the same new value to keep both tables in step.
                        Dim idx As New InsertUpateManager(m_ds, "ixdoc")
                        idx.AddDataParameter("rkvid", strs(0) & "-Buch-" & dt2.Rows(0)("autoid"))
                        idx.AddWhereParameter("id", dr("docid"))
                        idx.PerformUpdate()
                        counter += 1
                    End If
                End If
            Next
            ' counter counts the relinked documents, one per successful pair of updates.
            MsgBox("durch idx: " & counter, MsgBoxStyle.Information)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the first-quarter report for the current RKV id and the year in cmnJahr, sets the
    ''' month flags for January through March and picks the report layout from the customer setting
    ''' or from the report selection in the menu, then shows it with e-mail output.
    ''' </summary>
    Private Sub cmnQuartal1_Click(sender As Object, e As EventArgs) Handles cmnQuartal1.Click
        Try
            Dim companyname As String = ""
            companyname = PropertyService.Get("RKVView.Costumer", "")
            m_ReportQuartal = 1
            Dim aufids() As String = {"000000-000-000"}
            Dim br As New FReports(PlugInManager.ReportsPath, "BRANDB", aufids, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.ReportOnlyNoWhere, EnumReportAusgabe.Email)
            br.Filter = FReports.FilterScope.Report
            br.SQLParameters.Add("@selrkvids", m_RKVID)
            br.SQLParameters.Add("@jahr", cmnJahr.Text)
            ' The location is passed as the text m_LiegID & "-" & m_ObjID.
            br.SQLParameters.Add("@zuidtext", m_LiegID & "-" & m_ObjID)
            br.SQLParameters.Add("@quartal", m_ReportQuartal)
            ' m_ReportQuartal was set to 1 just above, so the first branch is the one that runs
            ' here: closed defects are taken from quarter 4 of the previous year, e.g. year N
            ' gives quarter 4 of N - 1. For quarter q above 1 the second branch would use quarter
            ' q - 1 of the same year.
            If m_ReportQuartal = 1 Then
                ' CInt throws if the year text is not numeric, which ends the method in the Catch
                ' before the report opens.
                Dim VorJahr As New Nullable(Of Integer)(CInt(cmnJahr.Text) - 1)
                br.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", 4)
                br.SQLParameters.Add("@AbgeschlosseneMaengelYear", VorJahr.Value)
            Else
                br.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", m_ReportQuartal - 1)
                br.SQLParameters.Add("@AbgeschlosseneMaengelYear", cmnJahr.Text)
            End If
            'Parameter Monate Initialisieren 

            br.ReportParameters.Add(New ReportParameter("ShowJan", True))
            br.ReportParameters.Add(New ReportParameter("ShowFeb", True))
            br.ReportParameters.Add(New ReportParameter("ShowMar", True))

            ' April through December are switched off, so the layout shows only the three months
            ' of the first quarter.
            br.ReportParameters.Add(New ReportParameter("ShowApr", False))
            br.ReportParameters.Add(New ReportParameter("ShowMai", False))
            br.ReportParameters.Add(New ReportParameter("ShowJun", False))
            br.ReportParameters.Add(New ReportParameter("ShowJul", False))
            br.ReportParameters.Add(New ReportParameter("ShowAug", False))
            br.ReportParameters.Add(New ReportParameter("ShowSep", False))
            br.ReportParameters.Add(New ReportParameter("ShowOkt", False))
            br.ReportParameters.Add(New ReportParameter("ShowNov", False))
            br.ReportParameters.Add(New ReportParameter("ShowDez", False))
            ' The dataset handler is attached before RunReport so it is in place when the report
            ' runs.
            AddHandler br.UpdateReportDataSetEvent, AddressOf UpdateReportDatasetBrandschutzbuch

            ' A customer setting equal to this literal always gets the fixed layout; all other
            ' customers get the layout chosen in cmnBerichtAuswahl.
            If companyname = "VELLENO" Then
                ParameterFuerVELLENO(br)
                br.ReportParameters.Add(New ReportParameter("Quartal", m_ReportQuartal))
                br.SelectedReport = "Quartalsübersicht FIX"
                ' The filter keeps only rows with at least one month flag set to 1.
                br.SQLParameters.Add("@filter", "jan=1 or feb=1 or mar=1 or apr=1 or mai=1 or jun=1 or jul=1 or aug=1 or sep=1 or okt=1 or nov=1 or dez=1")
                br.ZusatzinfoForEmail = m_Wirtschaftseinheit
            Else
                br.ReportParameters.Add(New ReportParameter("Quartal", m_ReportQuartal))
                ' If the selected text matches none of the names below, no layout is chosen here
                ' and no @filter parameter is added.
                If cmnBerichtAuswahl.Text = "Quartalsbericht" Then
                    br.ReportParameters.Add(New ReportParameter("Jahr", cmnJahr.Text))
                    br.ReportParameters.Add(New ReportParameter("LiegObjAdresse", BSBAdresse))
                    ' "1=1" is always true, so this layout gets every row, unlike the month filter
                    ' used by the other layouts.
                    br.SQLParameters.Add("@filter", "1=1")
                    Dblayer.LoadParameterReportEmailTel(m_ds, br)
                    br.SelectedReport = "Quartalsübersicht"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Einzeln" Then
                    ParameterFuerVELLENO(br)
                    br.SQLParameters.Add("@filter", "jan=1 or feb=1 or mar=1 or apr=1 or mai=1 or jun=1 or jul=1 or aug=1 or sep=1 or okt=1 or nov=1 or dez=1")
                    br.SelectedReport = "Quartalsübersicht_Einzeln"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch" Then
                    ParameterFuerVELLENO(br)

                    ' The three detailed layouts also receive the customer description from the
                    ' settings, with an empty string as the default.
                    Dim companydescrption As String = PropertyService.Get(Of String)("RKVView.Costumer.Description", "")
                    br.ReportParameters.Add(New ReportParameter("CompanyDescription", companydescrption))
                    br.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    br.SelectedReport = "Quartalsübersicht_Hoch"
                    br.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch_Alle_Offenen" Then
                    ParameterFuerVELLENO(br)

                    Dim companydescrption As String = PropertyService.Get(Of String)("RKVView.Costumer.Description", "")
                    br.ReportParameters.Add(New ReportParameter("CompanyDescription", companydescrption))
                    br.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    br.SelectedReport = "Quartalsübersicht_Hoch_Alle_Offenen"
                    br.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsübersicht_Hoch_Mängel_Details" Then
                    ParameterFuerVELLENO(br)

                    Dim companydescrption As String = PropertyService.Get(Of String)("RKVView.Costumer.Description", "")
                    br.ReportParameters.Add(New ReportParameter("CompanyDescription", companydescrption))
                    br.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    br.SelectedReport = "Quartalsübersicht_Hoch_Mängel_Details"
                    br.ZusatzinfoForEmail = m_Wirtschaftseinheit
                End If
            End If
            ' The report selection is locked so the user cannot switch away from the layout chosen
            ' above.
            br.SelectReportEnabled = False

            ' The report window is shown first and the report is then run in it.
            br.Show()
            br.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
        End Try

    End Sub
End Class
