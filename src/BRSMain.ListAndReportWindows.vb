' Manages the entry list of BRSMain and the report windows around it. Report windows are kept in
' m_ReportWindows, keyed by ID; they are removed when closed and are tiled, minimized or restored
' together. The list SQL is built in layers. GetSQLBrs returns a batch of table-variable
' declarations and a SELECT with joins but no WHERE or ORDER BY. GetSQLBrsList or
' GetSQLBrsFilterList then append the conditions and the sort. FillList narrows the already loaded
' m_dt in memory with a DataView row filter, then selects the last chosen entry again, while the
' Load methods fill the year, staff and month combo boxes of a context menu.
Imports TORTERIO.Persistence.Entities
Imports TORTERIO.Persistence.Entities.Mapping
Imports TORTERIO.Persistence
Imports TORTERIO.BLL
Imports TORTERIO.BLL.MA
Imports TORTERIO.XMLStructure
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.LogHandler
Imports System.Data.SqlClient
Imports TORTERIO.PlugInLib
Imports TORTERIO.PlugInLib.PlugInManager

Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

#Region "Klassen Variablen"

#End Region

    ''' <summary>
    ''' Removes the closing report window from m_ReportWindows, looked up by its ID. A window whose
    ''' Tag is "IGNORE" stays registered. Any exception, including a sender that is not an FReports,
    ''' is swallowed, so closing goes on.
    ''' </summary>
    Private Sub ReportFormClosing(sender As Object, e As FormClosingEventArgs)
        Try

            Dim modUI As FReports = DirectCast(sender, FReports)

            Dim modulHash As Guid = modUI.ID
            If m_ReportWindows.ContainsKey(modulHash) Then
                If modUI.Tag <> "IGNORE" Then
                    m_ReportWindows.Remove(modulHash)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Tiles all registered report windows side by side on the screen that shows the sender. Each
    ''' window gets the full working-area height and an equal share of its width.
    ''' </summary>
    Private Sub ArrangeReportWindows(sender As Object, e As EventArgs)
        Dim form As FReports = DirectCast(sender, FReports)
        Dim currentScreen As Screen = Screen.FromHandle(form.Handle)

        ' The width is divided by the window count and rounded by CInt. With a 1920-pixel working
        ' area and 3 windows, each window is 640 wide and they sit at x = 0, 640 and 1280.
        Dim sizeX As Integer = CInt(currentScreen.WorkingArea.Width / m_ReportWindows.Count)

        Dim counter As Integer = 0

        For Each formul In m_ReportWindows.Values
            ' The window is set to Normal first, since Location and Size set on a maximized or
            ' minimized form only change its restore bounds.
            formul.WindowState = FormWindowState.Normal
            formul.Location = New Point(sizeX * counter, 0)
            formul.Size = New Size(sizeX, currentScreen.WorkingArea.Height)
            counter += 1
        Next

    End Sub

    ''' <summary>
    ''' Minimizes every registered report window at once; RestoreWindows below sets each one back to
    ''' Normal.
    ''' </summary>
    Private Sub MinimizeWindows(sender As Object, e As EventArgs)
        For Each form In m_ReportWindows.Values
            form.WindowState = FormWindowState.Minimized
        Next
    End Sub

    Private Sub RestoreWindows(sender As Object, e As EventArgs)
        For Each element In m_ReportWindows.Values
            element.WindowState = FormWindowState.Normal
        Next
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs)
        ' The ms-its URL addresses an anchored topic inside a compiled help file nested within
        ' another one.
        ShowHelp(Me, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandUeberschrift")
    End Sub


    ''' <summary>
    ''' Shows m_dt in dgBrand, either whole or narrowed by a search text. An empty text or the
    ''' search box's placeholder text shows all rows. Otherwise a RowFilter is built that joins one
    ''' condition per column, except AutoId, with OR. If no condition results, the grid keeps its
    ''' content and only the label reports that nothing was found. Errors are shown in a message
    ''' box.
    ''' </summary>
    Private Sub FillList(Optional ByVal Filter As String = "")
        Try

            If Filter <> String.Empty And Filter <> "Suchtext hier eingeben..." Then
                Dim strFilter As String = ""
                If Not m_dt Is Nothing Then
                    For Each col As DataColumn In m_dt.Columns
                        If col.ColumnName <> "AutoId" Then
                            ' Types are compared by full name. DateTime columns get no condition,
                            ' and non-string columns take part only when the search text is
                            ' numeric.
                            If col.DataType.FullName = GetType(String).FullName Then
                                ' String columns get a LIKE with * wildcards on both sides. Quotes,
                                ' brackets and wildcards in the search text are escaped.
                                strFilter += col.ColumnName & " Like '" & "*" & BrsAuswahl.EscapeLikeValue(Filter) & "*" & "' OR "
                            ElseIf col.DataType.FullName = GetType(DateTime).FullName Then

                            ElseIf IsNumeric(Filter) = True Then
                                ' Numeric text is matched by equality, with a comma turned into a
                                ' dot because RowFilter literals are read in invariant form. For
                                ' "12,5" and columns Name (String) and Menge (Decimal), the filter
                                ' becomes "Name Like '*12,5*' OR Menge =12.5 OR ".
                                strFilter += col.ColumnName & " =" + Filter.Replace(",", ".") & " OR "
                            End If
                        End If
                    Next

                    If strFilter <> String.Empty AndAlso Not m_dt Is Nothing Then
                        ' Cuts three characters of the trailing " OR ", leaving "... Menge =12.5 "
                        ' with one harmless space.
                        strFilter = strFilter.Substring(0, strFilter.Length - 3)

                        ' In both branches m_dt is replaced by the result of addRundgangToDGV
                        ' before the view is built, so the filter applies to the table as that
                        ' call returns it.
                        m_dt = addRundgangToDGV(m_dt)

                        Dim dv As New DataView(m_dt, strFilter, "", DataViewRowState.CurrentRows)

                        Fill(dgBrand, dv)
                        ' dv.Count is the number of rows passing the filter, not the table size.
                        lblFilterCount.Text = "Anzahl: " & dv.Count
                    Else
                        lblFilterCount.Text = "keine Daten gefunden!"
                    End If
                End If
            Else
                m_dt = addRundgangToDGV(m_dt)
                Fill(dgBrand, New DataView(m_dt, "", "", DataViewRowState.CurrentRows))
                lblFilterCount.Text = "Anzahl: " & m_dt.Rows.Count
            End If

            ' -1 means there was no previous selection. Otherwise, after refilling, the first grid
            ' row whose AutoID cell equals m_LastSelected_BRSId is selected again. Nothing is
            ' selected if that entry was filtered out.
            If m_LastSelected_BRSId <> -1 Then
                For Each row As DataGridViewRow In dgBrand.Rows
                    If (row.Cells(colAutoID.Name).Value = m_LastSelected_BRSId) Then
                        row.Selected = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Befüllen. " + ex.Message)
        End Try
    End Sub

    Private Sub chkAlleAnzeigen_CheckedChanged(sender As Object, e As EventArgs)
        FillLiegListFilter()
    End Sub




    ''' <summary>
    ''' Returns the unfiltered list query: GetSQLBrs, at most one WHERE condition, then a fixed
    ''' sort. The condition is added only when chkFilter is ticked and cmbEig reads "aufgelassen" in
    ''' any letter case. With chkFilEig ticked it keeps rows without an AufgelassenDatum (NULL or
    ''' 0); unticked, it keeps only rows that have one. WHERE can follow directly because GetSQLBrs
    ''' ends after its last join.
    ''' </summary>
    Public Function GetSQLBrsList() As String

        Dim sql As String = GetSQLBrs()

        If chkFilter.Checked Then
            If chkFilEig.Checked Then
                If cmbEig.Text.ToString().ToLower() = "aufgelassen" Then
                    sql = sql + "where  (AufgelassenDatum is null or AufgelassenDatum = 0)" + vbNewLine
                End If
            Else
                If cmbEig.Text.ToString().ToLower() = "aufgelassen" Then
                    sql = sql + "where  AufgelassenDatum is not null" + vbNewLine
                End If
            End If

        End If

        ' The sort must come last, after any WHERE, so it is appended after the condition.
        sql = sql + "ORDER BY objekttyp,wirtschaftskoerper,objekt_id" + vbNewLine

        Return sql
    End Function

    Private Function GetSQLBrsFilterList() As String

        Dim sql As String = GetSQLBrs()

        sql = sql + "WHERE" + vbNewLine

        ' The parenthesis opened here is closed by the defect branch further down, which ends the
        ' whole condition group.
        sql = sql + "(T_BRANDSCHUTZ.LIEGID Like @liegid AND T_BRANDSCHUTZ.Objekt_ID Like @objid and " + vbNewLine

        sql = sql + "t_liegenschaft.Wirtschaftskoerper Like @weinheit AND " + vbNewLine

        ' The address searched here is built from the property's street, PLZ and Ort only. It has
        ' no house number, unlike the ADR column returned by GetSQLBrs.
        sql = sql + "RTrim(LTrim(t_liegenschaft.Strasse + ' ' + t_liegenschaft.PLZ + ' ' + t_liegenschaft.Ort)) Like @adr AND " + vbNewLine

        sql = sql + "t_liegenschaft.Objekttyp Like @objtyp AND t_liegenschaft.Eigentuemer Like @eig " + vbNewLine
        ' Rows for Objekt_ID '000' have no object, so they pass this condition when no T_OBJEKT
        ' row was joined, whatever @objbez holds.
        sql = sql + "AND (T_OBJEKT.BEZ like @objbez OR (T_OBJEKT.BEZ Is NULL AND T_BRANDSCHUTZ.Objekt_ID='000'))" + vbNewLine

        If chkFilter.Checked Then
            If chkFilEig.Checked Then
                If cmbEig.Text.ToString().ToLower() = "aufgelassen" Then
                    sql = sql + "and  (AufgelassenDatum is null or AufgelassenDatum = 0)" + vbNewLine
                End If
            Else
                If cmbEig.Text.ToString().ToLower() = "aufgelassen" Then
                    sql = sql + "and  AufgelassenDatum is not null" + vbNewLine
                End If
            End If
        End If

        ' Filters on this year's open defects, and chkFilMangel inverts the choice. Unticked, "Ja"
        ' keeps entries with at least one open defect and "Nein" keeps those with none; ticked, it
        ' is the other way round. "*" only closes the parenthesis. The parenthesis is closed only
        ' for these three texts.
        If chkFilMangel.Checked = False Then
            If cmbFilMangel.Text = "*" Then
                sql = sql + ")" + vbNewLine
            ElseIf cmbFilMangel.Text = "Ja" Then
                sql = sql + "And isnull(MangelOffenAktuellesJahr.cnt,0) > 0)" + vbNewLine
            ElseIf cmbFilMangel.Text = "Nein" Then
                sql = sql + "And isnull(MangelOffenAktuellesJahr.cnt,0) = 0)" + vbNewLine
            End If
        ElseIf chkFilMangel.Checked = True Then
            If cmbFilMangel.Text = "*" Then
                sql = sql + ")" + vbNewLine
            ElseIf cmbFilMangel.Text = "Ja" Then
                sql = sql + "And isnull(MangelOffenAktuellesJahr.cnt,0) = 0)" + vbNewLine
            ElseIf cmbFilMangel.Text = "Nein" Then
                sql = sql + "And isnull(MangelOffenAktuellesJahr.cnt,0) > 0)" + vbNewLine
            End If
        End If

        sql = sql + "ORDER BY objekttyp,wirtschaftskoerper,objekt_id" + vbNewLine

        Return sql
    End Function

    ''' <summary>
    ''' Builds the base batch shared by both list queries. It declares five table variables of
    ''' defect counts, then a SELECT over T_Brandschutz with left joins to property, object and
    ''' those counts. It ends after the last join so callers can append WHERE and ORDER BY. On an
    ''' exception the error is shown and the function returns Nothing.
    ''' </summary>
    Private Function GetSQLBrs() As String
        Try
            Dim result As String = ""

            result = result + vbNewLine
            ' Each table variable counts T_Brandschutzbuch_EigenkontrolleMangel rows per ID. A
            ' six-character ID gets '-000' appended, so property-level entries take the form
            ' LIEGID-OBJID: "123456" becomes "123456-000", while "123456-001" stays as it is. This
            ' first table groups by ID and year.
            result = result + "declare @tabAlleAktuellesJahr  as table (cnt integer,RKVID nvarchar(max),jahr  integer)" + vbNewLine
            result = result + "insert into @tabAlleAktuellesJahr" + vbTab + vbNewLine
            result = result + vbTab + "select count(eigenm.AutoId) as cnt,case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end as RKV_ID,eigenm.Jahr from T_Brandschutzbuch_EigenkontrolleMangel  eigenM " +
                " left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = eigenM.EigenkontrolleID  " +
                " group by case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end,eigenm.jahr" + vbNewLine

            result = result + vbNewLine + vbNewLine
            ' The same count split by IsMangel, with NULL taken as 0, so the join below can pick
            ' only defects.
            result = result + "declare @tabMangelAktuellesJahr  as table (cnt integer,RKVID nvarchar(max),jahr  integer,ismangel bit)" + vbNewLine
            result = result + " insert into @tabMangelAktuellesJahr" + vbNewLine
            result = result + vbTab + "select count(eigenm.AutoId) as cnt,case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end as RKV_ID,eigenm.Jahr,isnull(eigenM.IsMangel,0) from T_Brandschutzbuch_EigenkontrolleMangel  eigenM " +
                " left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = eigenM.EigenkontrolleID  " +
                " group by case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end,eigenm.jahr,isnull(IsMangel,0)" + vbNewLine

            result = result + vbNewLine
            result = result + " " + vbNewLine

            ' Behoben is added to the grouping. Joined with ismangel = 1 and Behoben 0, this table
            ' yields the open defects.
            result = result + " declare @tabMangelOffenAktuellesJahr  as table (cnt integer,RKVID nvarchar(max),jahr  integer,ismangel bit,behoben bit)" + vbNewLine
            result = result + " insert into @tabMangelOffenAktuellesJahr" + vbNewLine
            result = result + vbTab + "select count(eigenm.AutoId) as cnt,case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end as RKV_ID,eigenm.Jahr,isnull(eigenM.IsMangel,0),isnull(behoben,0) from T_Brandschutzbuch_EigenkontrolleMangel  eigenM " +
                " left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = eigenM.EigenkontrolleID  " +
                " group by case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end,eigenm.jahr,isnull(IsMangel,0),isnull(behoben,0)" + vbNewLine

            result = result + vbNewLine

            ' The two AlleJahre tables repeat the defect and open-defect counts without the year,
            ' giving totals over all years.
            result = result + " declare @tabEigenkontrolleAlleJahreMangel  as table (cnt integer,RKVID nvarchar(max),ismangel bit)" + vbNewLine
            result = result + "insert into @tabEigenkontrolleAlleJahreMangel" + vbTab + vbNewLine
            result = result + vbTab + "select count(eigenm.AutoId) as cnt,case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end as RKV_ID,isnull(IsMangel,0) from T_Brandschutzbuch_EigenkontrolleMangel  eigenM " +
                " left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = eigenM.EigenkontrolleID  " +
                " group by case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end,isnull(IsMangel,0)" + vbNewLine

            result = result + vbNewLine

            result = result + " declare @tabEigenkontrolleAlleJahreMangelOffen  as table (cnt integer,RKVID nvarchar(max),ismangel bit,behoben bit)" + vbNewLine
            result = result + "insert into @tabEigenkontrolleAlleJahreMangelOffen" + vbTab + vbNewLine
            result = result + vbTab + "select count(eigenm.AutoId) as cnt,case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end as RKV_ID,isnull(IsMangel,0),isnull(behoben,0) from T_Brandschutzbuch_EigenkontrolleMangel  eigenM " +
                " left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = eigenM.EigenkontrolleID  " +
                " group by case when len(rkv_id) = 6 then RKV_ID + '-000' else RKV_ID end,isnull(IsMangel,0),isnull(Behoben,0)" + vbNewLine

            result = result + "SELECT  T_BRANDSCHUTZ.LIEGID,T_BRANDSCHUTZ.Objekt_ID," + vbNewLine
            ' ADR uses the object's street and house number when the object street has text,
            ' otherwise the property's. PLZ and Ort come from the property. IsNull keeps a missing
            ' part from making the whole address NULL, and RTrim drops blanks left at the end by
            ' empty parts.
            result = result + "case when len(t_objekt.strasse) = 0" + vbNewLine
            result = result + "then" + vbNewLine
            result = result + "RTrim(IsNull(T_LIEGENSCHAFT.Strasse,'') + ' ' + IsNull(T_LIEGENSCHAFT.Hausnr,'') + ' ' + IsNull(T_LIEGENSCHAFT.PLZ,'') + ' ' + IsNull(T_LIEGENSCHAFT.ORT,''))  " + vbNewLine
            result = result + "else " + vbNewLine
            result = result + "RTrim(IsNull(T_OBJEKT.Strasse,'') + ' ' + IsNull(T_OBJEKT.Hausnr,'') + ' ' + IsNull(T_LIEGENSCHAFT.PLZ,'') + ' ' + IsNull(T_LIEGENSCHAFT.ORT,'')) " + vbNewLine
            result = result + "end as ADR," + vbNewLine
            result = result + "T_LIEGENSCHAFT.Wirtschaftskoerper,T_Liegenschaft.Eigentuemer," + vbNewLine
            result = result + "T_LIEGENSCHAFT.Objekttyp," + vbNewLine
            ' Objekt_ID '000' stands for the whole property and gets a fixed label instead of an
            ' object name.
            result = result + "CASE " + vbNewLine
            result = result + "WHEN T_BRANDSCHUTZ.Objekt_ID='000' THEN 'Alle Objekte der Liegenschaft'" + vbNewLine
            result = result + "ELSE" + vbNewLine
            result = result + "T_OBJEKT.BEZ" + vbNewLine
            result = result + "END AS OBJBEZ," + vbNewLine
            result = result + "T_BRANDSCHUTZ.Auto_Id,T_OBJEKT.BRAND_BEAUF,T_OBJEKT.BRAND_VERTRET," + vbNewLine
            ' FOR XML PATH('') joins the matching document names into one string, each name
            ' followed by a comma. The documents of an Objekt_ID '000' row are filed under the
            ' property ID alone, as the logbook files them. Only documents whose validity years
            ' include the current year are counted, and a NULL bound counts as open.
            result = result + "(select doc.bezeichnung + ',' as [text()] from T_DOC_EXT doc where doc.CategoryID=701 and WID=120 and doc.rkv_id=  T_BRANDSCHUTZ.LIEGID + case when T_BRANDSCHUTZ.Objekt_ID='000' then '' else '-' +T_OBJEKT.objid end +'-Buch-" & m_BSBDefID_Gesendete & "' and (year(LaufzeitVon) <= YEAR(getdate()) or laufzeitvon is null) and (year(LaufzeitBis) >= YEAR(getdate()) or laufzeitbis is null)   FOR XML path('') ) as zugewJahresDokumente,"

            ' cntbsb counts this year's T_Brandschutzbuch rows for the same property and object.
            ' The first six characters of RKV_ID must equal LIEGID, and characters 8 to 10 must
            ' equal Objekt_ID, or '000' when RKV_ID is at most six characters long. For
            ' "123456-001" these parts are "123456" and "001".
            result = result + "(select count(*) from T_Brandschutzbuch bsb where left(bsb.RKV_ID,6) = T_Brandschutz.LIEGID and  case when len(bsb.rkv_id) > 6 then " + vbTab + vbTab + " substring(bsb.rkv_id,8,3) " + vbTab + " else " + vbTab + " '000'" + vbTab + " end =t_brandschutz.objekt_id and bsb.Jahr=year(getdate())) as cntbsb" + vbNewLine

            ' Each count falls back to 0 when no count row was joined.
            result = result + ",isnull(AlleAktuellesJahr.cnt,0)  as countAlle,isnull(MangelAktuellesJahr.cnt,0)  as countMangel,isnull(MangelOffenAktuellesJahr.cnt,0) as countOffeneMangel," +
                         "isnull(MangelOffenAktuellesJahr.cnt,0) as countOffeneMangelAlleObjekte,isnull(allejahremangel.cnt,0) as countMangelAlleJahre,isnull(AlleJahreMangelOffen.cnt,0)  as countOffeneMangelAlleJahre," + vbNewLine
            ' MangelCnt shows this year's defects with the open ones in brackets: 5 defects of
            ' which 2 are open gives "5 (2)". MangelCntAlleJahr shows the same over all years.
            result = result + "case" + vbNewLine
            result = result + "when isnull(MangelOffenAktuellesJahr.cnt,0) = 0 then " + vbNewLine
            result = result + "CONVERT(varchar(100),isnull(MangelAktuellesJahr.cnt,'0')) + ' (' + CONVERT(varchar(100),isnull(MangelOffenAktuellesJahr.cnt,'0')) + ')'" + vbNewLine
            result = result + "else convert(varchar(100),isnull(MangelAktuellesJahr.cnt,'0')) + ' (' + CONVERT(varchar(100),isnull(MangelOffenAktuellesJahr.cnt,'0')) + ')'" + vbNewLine
            result = result + "end as MangelCnt," + vbNewLine
            result = result + "convert(varchar(100),isnull(allejahremangel.cnt,'0')) + ' (' + convert(varchar(100),isnull(AlleJahreMangelOffen.cnt + '','0')) + ')' as MangelCntAlleJahr,BS_BSB_gesondert, dbo.PnrsToNames(dbo.ResolvePNRs(BS_BSB_gesondert, ';'), ';', ',','') as BS_BSP_gesondert_Resolved" + vbNewLine
            result = result + "FROM T_Brandschutz " + vbNewLine
            result = result + "LEFT JOIN T_LIEGENSCHAFT ON T_BRANDSCHUTZ.LIEGID = T_LIEGENSCHAFT.LIEGID" + vbNewLine
            result = result + "LEFT JOIN T_OBJEKT ON (T_BRANDSCHUTZ.LIEGID = T_OBJEKT.LIEGID AND T_BRANDSCHUTZ.Objekt_ID=T_OBJEKT.OBJID)" + vbNewLine


            ' With m_BrandschutzbuchObjektabhaengig set, counts are joined per object through
            ' LIEGID-Objekt_ID. Otherwise every row of a property joins the LIEGID-000 counts, so
            ' all its objects show the same property totals. Only the joins to the year tables
            ' restrict to YEAR(getdate()).
            If m_BrandschutzbuchObjektabhaengig = True Then
                result = result + "left join @tabAlleAktuellesJahr AlleAktuellesJahr on AlleAktuellesJahr.jahr = YEAR(getdate()) and AlleAktuellesJahr.RKVID = T_Brandschutz.LIEGID + '-' + T_Brandschutz.Objekt_ID" + vbNewLine
                result = result + "left join @tabMangelAktuellesJahr MangelAktuellesJahr on MangelAktuellesJahr.jahr = YEAR(getdate()) and MangelAktuellesJahr.RKVID = T_Brandschutz.LIEGID + '-' + T_Brandschutz.Objekt_ID and MangelAktuellesJahr.ismangel = 1" + vbNewLine
                ' An open defect has ismangel = 1 and Behoben 0; the count tables already store
                ' NULL as 0.
                result = result + "left join @tabMangelOffenAktuellesJahr MangelOffenAktuellesJahr on MangelOffenAktuellesJahr.jahr = YEAR(getdate()) and MangelOffenAktuellesJahr.RKVID = T_Brandschutz.LIEGID + '-' + T_Brandschutz.Objekt_ID and MangelOffenAktuellesJahr.ismangel = 1 and  (MangelOffenAktuellesJahr.Behoben Is null Or MangelOffenAktuellesJahr.Behoben = 0)" + vbNewLine
                result = result + "left join @tabEigenkontrolleAlleJahreMangel  AlleJahreMangel on  AlleJahreMangel.RKVID = T_Brandschutz.LIEGID + '-' + T_Brandschutz.Objekt_ID and AlleJahreMangel.ismangel = 1  " + vbNewLine
                result = result + "left join @tabEigenkontrolleAlleJahreMangelOffen  AlleJahreMangelOffen on  AlleJahreMangelOffen.RKVID = T_Brandschutz.LIEGID + '-' + T_Brandschutz.Objekt_ID and AlleJahreMangelOffen.ismangel = 1 and  (AlleJahreMangelOffen.Behoben Is null Or AlleJahreMangelOffen.Behoben = 0)" + vbNewLine
            Else
                result = result + "left join @tabAlleAktuellesJahr AlleAktuellesJahr on AlleAktuellesJahr.jahr = YEAR(getdate()) and AlleAktuellesJahr.RKVID = concat(T_Brandschutz.LIEGID, '-000')" + vbNewLine
                result = result + "left join @tabMangelAktuellesJahr MangelAktuellesJahr on MangelAktuellesJahr.jahr = YEAR(getdate()) and MangelAktuellesJahr.RKVID = concat(T_Brandschutz.LIEGID, '-000') and MangelAktuellesJahr.ismangel = 1" + vbNewLine

                ' The counts are matched against the '-000' form of the property ID, in the same
                ' way they were grouped above.
                result = result + "left join @tabMangelOffenAktuellesJahr MangelOffenAktuellesJahr on MangelOffenAktuellesJahr.jahr = YEAR(getdate()) and MangelOffenAktuellesJahr.RKVID = concat(T_Brandschutz.LIEGID, '-000')  and MangelOffenAktuellesJahr.ismangel = 1 and  (MangelOffenAktuellesJahr.Behoben Is null Or MangelOffenAktuellesJahr.Behoben = 0)" + vbNewLine
                result = result + "left join @tabEigenkontrolleAlleJahreMangel  AlleJahreMangel on  AlleJahreMangel.RKVID = concat(T_Brandschutz.LIEGID, '-000') and AlleJahreMangel.ismangel = 1  " + vbNewLine
                result = result + "left join @tabEigenkontrolleAlleJahreMangelOffen  AlleJahreMangelOffen on  AlleJahreMangelOffen.RKVID = concat(T_Brandschutz.LIEGID, '-000') and AlleJahreMangelOffen.ismangel = 1 and  (AlleJahreMangelOffen.Behoben Is null Or AlleJahreMangelOffen.Behoben = 0)" + vbNewLine
            End If

            Return result
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler beim SQL " + vbNewLine + ex.Message, ex)

        End Try

    End Function

    Private Sub cmdUebersicht_Click(sender As Object, e As EventArgs) Handles cmdUebersicht.Click
        Try
            ' The overview dialog gets the same data source, opens modally and is centered on its
            ' parent.
            Dim uebersichtBsEintraege As New FUebersichtBrandschutzEintraege(m_datasource)
            uebersichtBsEintraege.StartPosition = FormStartPosition.CenterParent
            uebersichtBsEintraege.ShowDialog()

        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler beim Öffnen des Fenster " + ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdPrinter_Click(sender As Object, e As EventArgs) Handles cmdPrinter.Click
        Try

            ' The printer menu opens 10 pixels right of and below the top-left corner of the
            ' clicked control. Errors here are swallowed.
            cmsPrinter.Show(CType(sender, Control), 10, 10)


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the year combo with every year from 2008 to two years past the current one and
    ''' preselects the current year. The items are boxed Integers, so the Integer assigned to
    ''' SelectedItem matches one of them by value.
    ''' </summary>
    Private Sub LoadComboJahrCmnu()
        Try


            Dim aktJahr As Integer = Now.Year + 2

            For i = 2008 To aktJahr
                cmnuCmbJahr.Items.Add(i)
            Next
            cmnuCmbJahr.SelectedItem = Now.Year
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler " + vbNewLine + ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Binds the staff combo to the table from GetBrandschutzbeauftragteMitStv, showing column
    ''' ident and returning pnr as the selected value.
    ''' </summary>
    Private Sub LoadComboMACmnu()
        Try


            Dim dt As DataTable = TORTERIO.BLL.FMObjektLayer.GetBrandschutzbeauftragteMitStv(m_datasource, False)

            With cmnuCmbMitarbeiter.ComboBox
                ' The ComboBox hosted in the menu gets this control's BindingContext so its
                ' DataSource binding can be set up. The display and value members are set before
                ' DataSource, so the list is built with them already in place.
                .BindingContext = Me.BindingContext
                .DisplayMember = "ident"
                .ValueMember = "pnr"
                .DataSource = dt

            End With

        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler " + vbNewLine + ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Builds a twelve-row month table with German name, short form and month number, and binds it
    ''' to the month combo, showing the name. The columns are added without a type, so they are
    ''' String columns and the number is the text "1" to "12".
    ''' </summary>
    Private Sub LoadComboMonatCmnu()
        Try


            Dim dt As New DataTable
            dt.Columns.Add("Monat")
            dt.Columns.Add("ABK")
            dt.Columns.Add("MonatNr")

            Dim row As DataRow = dt.NewRow
            row("Monat") = "Jänner"
            row("ABK") = "jan"
            ' "Monatnr" reaches the MonatNr column because DataTable column lookup ignores letter
            ' case when there is no exact match.
            row("Monatnr") = "1"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "Februar"
            row("ABK") = "feb"
            row("Monatnr") = "2"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "März"
            row("ABK") = "mar"
            row("Monatnr") = "3"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "April"
            row("ABK") = "apr"
            row("Monatnr") = "4"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "Mai"
            row("ABK") = "mai"
            row("Monatnr") = "5"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "Juni"
            row("ABK") = "jun"
            row("Monatnr") = "6"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "Juli"
            row("ABK") = "jul"
            row("Monatnr") = "7"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "August"
            row("ABK") = "aug"
            row("Monatnr") = "8"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "September"
            row("ABK") = "sep"
            row("Monatnr") = "9"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "Oktober"
            row("ABK") = "okt"
            row("Monatnr") = "10"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "November"
            row("ABK") = "nov"
            row("Monatnr") = "11"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Monat") = "Dezember"
            row("ABK") = "dez"
            row("Monatnr") = "12"
            dt.Rows.Add(row)


            With cmnuMonatsAuswahl.ComboBox
                .BindingContext = Me.BindingContext
                .DisplayMember = "Monat"
                .ValueMember = "monatnr"
                .DataSource = dt
            End With
        Catch ex As Exception
            ShowError(GetType(BRSMain), "Fehler " + vbNewLine + ex.Message, ex)
        End Try

    End Sub

End Class
