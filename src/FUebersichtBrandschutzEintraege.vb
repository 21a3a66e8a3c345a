' Shows a date-windowed overview of fire-protection entries in a grid. The load handler adds the
' grid columns, runs the combined query and fills the two filter combos. After that, changes to
' the start date, the week count or the officer checkbox rebuild the table through LoadDaten,
' while the two combos only narrow the loaded rows through LoadFilterDaten. LoadDaten merges seven
' record kinds with one UNION query, then drops rows in up to three passes: monthly
' self-inspection reminders whose month flag is set, rows the user may not read, and optionally
' rows outside the user's own properties. Printing temporarily swaps the overdue checkbox column
' for a Ja/Nein text column.
Imports TORTERIO
Imports TORTERIO.ADGV
Imports TORTERIO.BLL

Public Class FUebersichtBrandschutzEintraege
    ''' <summary>
    ''' Data source that every query of this form runs through, including the property list for the
    ''' combo; it is supplied by the caller.
    ''' </summary>
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    ''' <summary>
    ''' Last table produced by LoadDaten; each reload replaces it, and the same object becomes the
    ''' grid's DataSource.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' Inherited policies for the Brandschutz and BrandschutzBuch areas, read once at construction;
    ''' LoadDaten compares their GroupLevel against 100 and 9999 to decide whether and how rows are
    ''' checked for read rights.
    ''' </summary>
    Private m_secPolicy, m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource)
        m_ds = ds
        m_secPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        InitializeComponent()

        ' The week control is wired here instead of with Handles, and only after
        ' InitializeComponent has created it; any change reloads the whole table.
        AddHandler tbWeek.ValueChanged, AddressOf tbWeek_ValueChanged

        ' With auto-generation off, the grid shows only the columns LoadStruktur adds, so result
        ' columns such as DocID, ZuID and TerKategorie stay hidden.
        dgDaten.AutoGenerateColumns = False
    End Sub

    Private Sub fUEbersichtBrandschutzEintraege_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: the grid columns must exist before LoadDaten binds the table. The combo
        ' handlers are attached only after both combos are filled, so setting their DataSource and
        ' SelectedValue during loading does not run LoadFilterDaten.
        Try
            LoadStruktur()
            LoadDaten()
            LoadComboUnterscheidung()
            LoadComboLiegenschaft()

            AddHandler cbLiegenschaft.SelectedValueChanged, AddressOf cbLiegenschaft_SelectedIndexChanged
            AddHandler cbUnterscheidung.SelectedValueChanged, AddressOf cbUnterscheidung_SelectedIndexChanged
        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadComboUnterscheidung()
        Try
            ' Fixed lookup whose Unterscheidung values are exactly the literal labels emitted by
            ' the UNION branches in LoadDaten, so LoadFilterDaten can match a selection by string
            ' equality; a new query branch needs a matching row here.
            Dim dt As New DataTable
            dt.Columns.Add("Unterscheidung")
            dt.Columns.Add("Anzeige")
            Dim row As DataRow = dt.NewRow
            ' -1 is the no-selection marker that LoadFilterDaten checks to skip this criterion.
            row("Unterscheidung") = "-1"
            row("Anzeige") = "Bitte wählen"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Unterscheidung") = "PlanManuell"
            row("Anzeige") = "Plan"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Unterscheidung") = "EigenkontrolleErinnerung"
            row("Anzeige") = "Eigenkontrolle monatliche Erinnerung"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Unterscheidung") = "EigenkontrolleMangel"
            row("Anzeige") = "Eigenkontrolle Mangel"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Unterscheidung") = "Brandschutzübung"
            row("Anzeige") = "Brandschutzübung"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Unterscheidung") = "BrandschutzRundgang"
            row("Anzeige") = "Brandschutz Rundgang"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Unterscheidung") = "BrandschutzRundgangMangel"
            row("Anzeige") = "Brandschutz Rundgang Mangel"
            dt.Rows.Add(row)

            row = dt.NewRow
            row("Unterscheidung") = "BrandschutzmanagementErinnerung"
            row("Anzeige") = "Brandschutzmanagement Erinnerung"
            dt.Rows.Add(row)

            cbUnterscheidung.DisplayMember = "Anzeige"
            cbUnterscheidung.ValueMember = "Unterscheidung"
            cbUnterscheidung.DataSource = dt
            ' Starting on the placeholder row keeps the kind criterion out of the filter.
            cbUnterscheidung.SelectedValue = "-1"
        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler beim Befüllen der Auswahlbox " & ex.Message, ex)
        End Try
    End Sub


    Private Sub LoadComboLiegenschaft()
        Try
            ' LoadFilterDaten looks for the selected liegid inside rkv_id, so the value member
            ' must be the property id that forms the start of those ids.
            Dim dt As DataTable = FMLiegenschaftsLayer.GetAlleLiegenschaften(m_ds, "Wirtschaftskoerper")
            FMCommon.InsertLeerzeileToDatatable(dt, "liegid", "WirtMitLiegId", "Bitte wählen")
            cbLiegenschaft.DisplayMember = "WirtmitLiegid"
            cbLiegenschaft.ValueMember = "liegid"
            cbLiegenschaft.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler beim Befüllen der Combo " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadStruktur()
        Try
            ' The checkbox column shows ueberfaellig, which LoadDaten adds and fills only for
            ' EigenkontrolleErinnerung rows. The fourth argument of each call matches a result
            ' column of the query, so renaming a query alias means changing it here too.
            FMCommon.AddCheckboxColumnToDG(Me.dgDaten, "colCHK", "", "ueberfaellig", 25, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colUnterscheidung", "Unterscheidung", "unterscheidung", 100, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True)
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colErinnerung", "Erinnerung", "dterinnerung", 100, 80, DataGridViewAutoSizeColumnsMode.None, True, True)
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colBeschreibung", "Beschreibung", "Beschreibung", 100, 180, DataGridViewAutoSizeColumnsMode.None, True, True)
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colWirtschaftskoerper", "Wirtschaftskörper", "Wirtschaftskoerper", 100, 180, DataGridViewAutoSizeColumnsMode.None, True, True)
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colObjekt", "Objekt", "Objekt", 100, 180, DataGridViewAutoSizeColumnsMode.None, True, True)
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colMeldedatum", "Meldedatum", "meldedatum", 100, 80, DataGridViewAutoSizeColumnsMode.None, True, True)
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colBehebungsdatum", "Behebungsdatum", "behebungsdatum", 100, 80, DataGridViewAutoSizeColumnsMode.None, True, True)
            ' anzeige is not returned by the query, so this column stays empty until
            ' cmdPrint_Click writes Ja or Nein into its cells.
            FMCommon.AddTextboxColumnToDG(Me.dgDaten, "colCHKAnzeige", " ", "anzeige", 25, 45, DataGridViewAutoSizeColumnsMode.None, True, False)

        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            ' The window runs from the picked date, inclusive, to that date plus seven days per
            ' week count, exclusive. Example: start on the 1st with tbWeek at 2 gives dtVon on the
            ' 15th, so entries dated the 1st to the 14th are returned.
            Dim dtDatum As DateTime = Me.dtpVonDatum.Value
            Dim dtAnzahlTage As Double = 7 '1 woche
            Dim decAnzahlWochen As Decimal = Me.tbWeek.Value
            Dim dtVon As DateTime = dtDatum.AddDays(dtAnzahlTage * decAnzahlWochen.ToString)
            Dim sql As String = ""

            'plan
            sql = ""
            ' Every UNION branch must return eleven columns in this order: kind label, reminder
            ' date, description, DocID, rkv_id, Wirtschaftskoerper, Objekt, Meldedatum,
            ' Behebungsdatum, TerKategorie, ZuID. The column names seen by the rest of the code
            ' come from this first branch only.
            sql &= "select 'PlanManuell' as Unterscheidung," & vbNewLine
            sql &= "convert(date,doc.Datum_Erinnerung) as dtErinnerung," & vbNewLine
            sql &= "doc.Bezeichnung as Beschreibung,doc.DocID,doc.RKV_ID,lieg.Wirtschaftskoerper, obj.BEZ as Objekt,NULL as Meldedatum,NULL as Behebungsdatum,NULL as TerKategorie,NULL as ZuID" & vbNewLine
            sql &= "from  t_doc_ext doc" & vbNewLine
            ' The first six characters of the id give the property id and characters 8 to 10 the
            ' object id; with left joins, ids that match nothing still return the entry with null
            ' property and object names.
            sql &= "left join T_LIEGENSCHAFT lieg on lieg.LIEGID = left(rkv_id,6)" & vbNewLine
            sql &= "left join T_OBJEKT obj on obj.LIEGID = lieg.LIEGID and obj.OBJID = SUBSTRING(rkv_id, 8, 3)" & vbNewLine
            sql &= "where CategoryID=701 and wid=440" & vbNewLine
            ' The dates are concatenated as text and parsed by SQL Server with style 104
            ' (dd.mm.yyyy), so their string form must match that style; the upper bound uses < so
            ' dtVon itself is excluded.
            sql &= "	and 	convert(date,doc.Datum_Erinnerung,104) >= convert(date,'" & dtDatum & "',104) and    convert(date,doc.Datum_Erinnerung,104) < convert(date,'" & dtVon & "',104)" & vbNewLine
            sql &= vbNewLine
            ' UNION, not UNION ALL, so rows identical in all eleven columns appear once.
            sql &= "union " & vbNewLine

            'eigenkontrolltermin
            sql &= "select 'EigenkontrolleErinnerung',convert(date,ErinnerungsDT),TerBeschreibung,'',ZuIDText,lieg.Wirtschaftskoerper,obj.BEZ as Objekt,NULL,NULL" & vbNewLine
            sql &= ",t_fm_termine.TerKategorie,t_fm_termine.ZuID" & vbNewLine
            sql &= "from T_FM_TERMINE" & vbNewLine
            sql &= "left join T_LIEGENSCHAFT lieg on lieg.LIEGID = left(ZuIDText,6)" & vbNewLine
            sql &= "left join T_OBJEKT obj on obj.LIEGID = lieg.LIEGID and obj.OBJID = SUBSTRING(ZuIDText, 8, 3)" & vbNewLine
            ' Only Brandschutzbuch appointments whose category starts with Eigenkontrolle- are
            ' taken; later, ZuID locates the self-inspection record and TerKategorie names the
            ' month.
            sql &= "where bereich = 'Brandschutzbuch'" & vbNewLine
            sql &= "and TerKategorie like 'Eigenkontrolle-%'" & vbNewLine
            sql &= "and ErinnerungsDT >=  convert(date,'" & dtDatum & "',104) and ErinnerungsDT <  convert(date,'" & dtVon & "',104)" & vbNewLine
            sql &= vbNewLine

            sql &= "union " & vbNewLine

            'eigenkontrolle mangel
            sql &= vbNewLine
            ' Deficit rows carry empty strings for property and object instead of joined names,
            ' and take rkv_id from the parent self-inspection record, which is null when the left
            ' join finds no parent.
            sql &= "select 'EigenkontrolleMangel',Erinnerungsdatum,IsNull(art,'') + ' / ' + IsNull(Bemerkung,''),'',eigen.rkv_id,'','',MeldeDatum,Behebungsdatum,'',''" & vbNewLine
            sql &= vbNewLine
            sql &= "from T_Brandschutzbuch_EigenkontrolleMangel eigenM" & vbNewLine
            sql &= "left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = eigenM.EigenkontrolleID" & vbNewLine
            sql &= "where Erinnerungsdatum  >=  convert(date,'" & dtDatum & "',104) and Erinnerungsdatum < convert(date,'" & dtVon & "',104) " & vbNewLine
            sql &= vbNewLine & "union " & vbNewLine

            'uebung bsb
            sql &= "select 'Brandschutzübung',Abgeschlossen,Beschreibung,'',rkvid,lieg.wirtschaftskoerper,obj.BEZ as Objekt,NULL,NULL,NULL,NULL" & vbNewLine
            sql &= " from T_Brandschutzbuch_Uebung" & vbNewLine
            sql &= " left join T_LIEGENSCHAFT lieg on lieg.LIEGID = left(RKVID,6)" & vbNewLine
            sql &= "left join T_OBJEKT obj on obj.LIEGID = lieg.LIEGID and obj.OBJID = SUBSTRING(RKVID, 8, 3)" & vbNewLine
            sql &= " where Abgeschlossen  >=  convert(date,'" & dtDatum & "',104) and Abgeschlossen < convert(date,'" & dtVon & "',104)" & vbNewLine
            sql &= vbNewLine & " union " & vbNewLine

            '(zyklische) rundgänge
            sql &= " select 'BrandschutzRundgang',RundgangWann,Beschreibung,'',rkv_id,lieg.wirtschaftskoerper,obj.BEZ as Objekt,NULL,NULL,NULL,NULL" & vbNewLine
            sql &= "  from  T_Brandschutzbuch_Rundgang" & vbNewLine
            sql &= "  left join T_LIEGENSCHAFT lieg on lieg.LIEGID = left(rkv_id,6)" & vbNewLine
            sql &= " left join T_OBJEKT obj on obj.LIEGID = lieg.LIEGID and obj.OBJID = SUBSTRING(rkv_id, 8, 3)" & vbNewLine
            sql &= "   where RundgangWann  >=  convert(date,'" & dtDatum & "',104) and RundgangWann < convert(date,'" & dtVon & "',104)" & vbNewLine
            sql &= vbNewLine & "   union " & vbNewLine
            'rundgangmängel wie Behebungsfrist enden
            sql &= "   select 'BrandschutzRundgangMangel',mangel.Behebungsfrist ,mangel.Beschreibung,'',rkv_id,lieg.Wirtschaftskoerper,obj.BEZ as Objekt,NULL,NULL,NULL,NULL" & vbNewLine
            sql &= "   from T_Brandschutzbuch_RundgangMangel mangel" & vbNewLine
            sql &= " left join T_Brandschutzbuch_Rundgang rundgang on mangel.RefIDRundgang = rundgang.AutoID" & vbNewLine
            sql &= "  left join T_LIEGENSCHAFT lieg on lieg.LIEGID = left(rkv_id,6)" & vbNewLine
            sql &= "left join T_OBJEKT obj on obj.LIEGID = lieg.LIEGID and obj.OBJID = SUBSTRING(rkv_id, 8, 3)" & vbNewLine
            sql &= "   where Behebungsfrist >=  convert(date,'" & dtDatum & "',104) and Behebungsfrist < convert(date,'" & dtVon & "',104)" & vbNewLine
            sql &= "  union " & vbNewLine

            'brandschutzmanagement
            sql &= "  select 'BrandschutzmanagementErinnerung', ErinnerungsDT,TerBeschreibung,NULL,ZuIDText,lieg.Wirtschaftskoerper,obj.BEZ as Objekt,NULL,NULL,TerKategorie,zuid" & vbNewLine
            sql &= "  from t_fm_termine " & vbNewLine
            sql &= "      left join T_LIEGENSCHAFT lieg on lieg.LIEGID = left(ZuIDText,6)" & vbNewLine
            sql &= "left join T_OBJEKT obj on obj.LIEGID = lieg.LIEGID and obj.OBJID = SUBSTRING(ZuIDText, 8, 3)" & vbNewLine
            sql &= "	  where bereich='Brandschutz' and ErinnerungsDT is not null" & vbNewLine
            sql &= "   and ErinnerungsDT >=  convert(date,'" & dtDatum & "',104) and ErinnerungsDT < convert(date,'" & dtVon & "',104)" & vbNewLine



            Dim dt As DataTable = m_ds.RunQuery(sql)
            ' Added without a type, so it stores True and False as text; rows of every other kind
            ' keep DBNull here.
            dt.Columns.Add("ueberfaellig")

            'brandschutzbuch Eigenkontrolle monatlich (Eigenkontrolle-Jänner, Eigenkontrolle-Februar, etc.) aus Datatable löschen, die monatlich nicht vorgesehen sind
            Dim ar_remove As New ArrayList
            ' Rows are collected first and removed afterwards, because removing from dt.Rows
            ' inside this For Each would break the enumeration. One extra query runs per
            ' self-inspection reminder.
            For Each row As DataRow In dt.Rows
                If row("unterscheidung") = "EigenkontrolleErinnerung" Then
                    ' zuid of a reminder row is the AutoID of its self-inspection record; when no
                    ' record is found the row is kept.
                    Dim sqlEigenkontrolle As String = "select * from T_Brandschutzbuch_Eigenkontrolle where autoid=" & row("zuid")
                    Dim dtBSBEigenkontrolle As DataTable = m_ds.RunQuery(sqlEigenkontrolle)
                    If dtBSBEigenkontrolle.Rows.Count > 0 Then
                        Dim r As DataRow = dtBSBEigenkontrolle.Rows(0)
                        ' A reminder is removed when the record's flag for the month named in
                        ' TerKategorie is True; a null or False flag keeps it. Example:
                        ' Eigenkontrolle-März with mar = True removes the row. A row has one
                        ' category, so at most one of the twelve tests adds it.
                        If row("TerKategorie") = "Eigenkontrolle-Jänner" AndAlso Not IsDBNull(r("jan")) AndAlso r("jan") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-Februar" AndAlso Not IsDBNull(r("feb")) AndAlso r("feb") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-März" AndAlso Not IsDBNull(r("mar")) AndAlso r("mar") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-April" AndAlso Not IsDBNull(r("apr")) AndAlso r("apr") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-Mai" AndAlso Not IsDBNull(r("mai")) AndAlso r("mai") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-Juni" AndAlso Not IsDBNull(r("jun")) AndAlso r("jun") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-Juli" AndAlso Not IsDBNull(r("jul")) AndAlso r("jul") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-August" AndAlso Not IsDBNull(r("aug")) AndAlso r("aug") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-September" AndAlso Not IsDBNull(r("sep")) AndAlso r("sep") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-Oktober" AndAlso Not IsDBNull(r("okt")) AndAlso r("okt") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-November" AndAlso Not IsDBNull(r("nov")) AndAlso r("nov") = True Then
                            ar_remove.Add(row)
                        End If
                        If row("TerKategorie") = "Eigenkontrolle-Dezember" AndAlso Not IsDBNull(r("dez")) AndAlso r("dez") = True Then
                            ar_remove.Add(row)
                        End If

                    End If
                End If
            Next

            ' Removal happens here, outside the enumeration of dt.Rows.
            For Each row As DataRow In ar_remove
                dt.Rows.Remove(row)
            Next

            'überfällige eintragen
            For Each row As DataRow In dt.Rows
                ' A reminder date before the current moment marks the row overdue. The query
                ' yields a date without time, so a reminder for today counts as overdue as soon as
                ' the day has begun.
                If row("unterscheidung") = "EigenkontrolleErinnerung" Then
                    If CDate(row("dterinnerung")) < Now Then
                        'dieser termin ist bereits überfällig
                        row("ueberfaellig") = True
                    Else
                        row("ueberfaellig") = False
                    End If
                End If
            Next

            ' The per-row read check runs only when both areas are above level 100; if either
            ' policy is at or below 100, every row stays.
            If m_secPolicy.GroupLevel > 100 AndAlso m_SecPolicyBrandschutzbuch.GroupLevel > 100 Then
                'wenn nicht alle Rechte, dann eintsprechende projektbezogenen Rechte ermitteln
                Dim keinLesenArray As New ArrayList
                For Each row As DataRow In dt.Rows
                    ' Any failure while resolving a row's policy is swallowed, and that row stays
                    ' in the table.
                    Try
                        ' Brandschutz takes precedence: below 9999 its project-dependent policy
                        ' for the row's rkv_id decides, and BrandschutzBuch is consulted only when
                        ' Brandschutz is 9999 or more. Example: levels 500 and 200 check
                        ' Brandschutz; 9999 and 200 check BrandschutzBuch; both at 9999 or more
                        ' check nothing.
                        If m_secPolicy.GroupLevel < 9999 Then
                            Dim secPol As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("Brandschutz", row("rkv_id").ToString)
                            If secPol.AllowRead = False Then
                                keinLesenArray.Add(row)
                            End If
                        ElseIf m_SecPolicyBrandschutzbuch.GroupLevel < 9999 Then
                            Dim secPol As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", row("rkv_id").ToString)

                            If secPol.AllowRead = False Then
                                keinLesenArray.Add(row)
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                Next
                'diese zeilen löschen, wo brandschutz nicht gelesen werden darf
                For Each row As DataRow In keinLesenArray
                    dt.Rows.Remove(row)
                Next
            End If

            If chkFilterBSB.Checked Then
                'wenn gewünscht nur anzeige, wo der angemeldete benutzer als brandschutzbeauftragter eingetragen ist
                Dim ar_remove2 As New ArrayList
                ' Property ids whose brand_beauf contains the current user's personnel number
                ' anywhere; single quotes are doubled for the SQL literal. Because LIKE matches
                ' substrings, a number contained in a longer one also matches.
                Dim sql2 As String = "select distinct liegid from t_objekt where brand_beauf like '%" & CStr(DRARALIOSecurityProvider.CurrentUser.PNR).Replace("'", "''") & "%'"
                Dim dt_2 As DataTable = m_ds.RunQuery(sql2)

                Dim liste_liegid As New List(Of String)
                For Each row2 As DataRow In dt_2.Rows
                    liste_liegid.Add(row2("liegid"))
                Next

                For Each row As DataRow In dt.Rows
                    'filtern, wo der benutzer kein brandschutzbeauftragter ist
                    'row("rkv_id").ToString.Substring(0, 6) = Liegenschafts-ID
                    Dim strRkvId As String = row("rkv_id").ToString
                    ' Rows with an rkv_id shorter than six characters are removed, including
                    ' nulls, which ToString turns into an empty string. So are rows whose first
                    ' six characters are not one of the user's property ids.
                    If strRkvId.Length < 6 OrElse liste_liegid.Contains(strRkvId.Substring(0, 6)) = False Then
                        ar_remove2.Add(row)
                    End If
                Next
                For Each row As DataRow In ar_remove2
                    dt.Rows.Remove(row)
                Next
            End If


            ' The fresh table replaces the previous one both in the field and as the grid's
            ' DataSource.
            Me.m_dt = dt
            Me.dgDaten.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    'Filter aus den Auswahlboxen an die Filterbox übergeben
    Private Sub LoadFilterDaten()
        ' Builds a filter expression from the two combos and hands it to the filter box; the grid
        ' rows themselves are not reloaded.
        Try
            Dim myView As DataView = CType(dgDaten.DataSource, DataTable).DefaultView

            ' Each selected criterion is appended with a trailing " and ", e.g.
            ' "Unterscheidung='Plan...' and rkv_id like('%X%') and "; both combos on the
            ' placeholder leave an empty string.
            Dim filter As String = ""
            If Me.cbUnterscheidung.SelectedValue <> "-1" Then
                filter &= "Unterscheidung='" & cbUnterscheidung.SelectedValue & "' and "
            End If
            If Me.cbLiegenschaft.SelectedValue <> "-1" Then
                ' The property id is matched anywhere inside rkv_id, not only at its start.
                filter &= "rkv_id like('%" & cbLiegenschaft.SelectedValue & "%') and "
            End If


            ' TrimEnd removes any trailing run of the characters a, n, d and space; each part ends
            ' with a quote or parenthesis, so trimming stops before the value itself.
            filter = filter.TrimEnd(New Char() {"a"c, "n"c, "d"c, " "c})
            Me.DataGridFilterBox1.ManualFilter = filter

        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler beim Filtern der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgDaten_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            ' Header cells report index -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If Me.dgDaten.Columns(e.ColumnIndex).Name = "colDelete" Then
                    MsgBox("Wollen Sie die Einheit wirklich löschen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgDaten_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        Try
            ' The three date columns are shown as dd.MM.yyyy; nulls and the header row keep their
            ' value.
            If Me.dgDaten.Columns(e.ColumnIndex).Name = "colErinnerung" OrElse Me.dgDaten.Columns(e.ColumnIndex).Name = "colMeldedatum" OrElse Me.dgDaten.Columns(e.ColumnIndex).Name = "colBehebungsdatum" Then
                If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) AndAlso e.RowIndex <> -1 Then
                    ' Assigning the cell value to a Date converts it implicitly; the query returns
                    ' dates for these columns.
                    Dim dt As Date = e.Value
                    e.Value = dt.ToString("dd.MM.yyyy")
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FUebersichtBrandschutzEintraege), "Fehler beim Formatieren der Tabelle " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub dtpVonDatum_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpVonDatum.ValueChanged
        LoadDaten()
    End Sub

    Private Sub tbWeek_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        LoadDaten()
    End Sub

    Private Sub cbUnterscheidung_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        LoadFilterDaten()
    End Sub

    Private Sub cbLiegenschaft_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        LoadFilterDaten()
    End Sub

    Private Sub chkFilterBSB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterBSB.CheckedChanged
        LoadDaten()
    End Sub


    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrint.Click

        ' For printing, the two date columns and the checkbox are hidden and the text column is
        ' shown instead, holding Ja or Nein for each row's overdue state.
        dgDaten.Columns("colMeldedatum").Visible = False
        dgDaten.Columns("colBehebungsdatum").Visible = False
        dgDaten.Columns("colCHK").Visible = False
        dgDaten.Columns("ColCHKAnzeige").Visible = True

        For Each drv As DataGridViewRow In dgDaten.Rows
            ' Rows of every kind except self-inspection reminders hold DBNull here and print as
            ' Nein.
            If IsDBNull(drv.Cells("colCHK").Value) OrElse drv.Cells("colCHK").Value = False Then
                drv.Cells("ColCHKAnzeige").Value = "Nein"
            Else
                drv.Cells("ColCHKAnzeige").Value = "Ja"
            End If
        Next


        ' Prints the grid as currently shown, so only the visible columns set above appear on the
        ' page.
        Dim lk As New TORTERIO.BLL.Tabelle_Ausdrucken()
        lk.Titel = "Übersicht der nächsten Termine"
        lk.SubTitel = ""
        lk.UseLogoRight = True
        lk.ShowLogoRight = False
        lk.Ausdrucken(dgDaten)

        ' Afterwards the screen layout is restored: date columns and checkbox visible again, text
        ' column hidden.
        dgDaten.Columns("colMeldedatum").Visible = True
        dgDaten.Columns("colBehebungsdatum").Visible = True
        dgDaten.Columns("colCHK").Visible = True
        dgDaten.Columns("ColCHKAnzeige").Visible = False

    End Sub
End Class
