' Adding and deleting entries, the overview of coming dates, the change history and the
' admin items of the main list.
Imports System.Globalization

''' <summary>
''' xUnit makes a new instance for each test and disposes it afterwards, so each test runs in de-AT
''' and the old culture comes back after it.
''' </summary>
Public Class MainAdminTests
    Implements IDisposable

    ''' <summary>
    ''' The culture is captured here, before the constructor replaces it, so Dispose can put it
    ''' back.
    ''' </summary>
    Private ReadOnly m_Culture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ' The start runs in the users' German locale; the overview and the history write dates into their SQL in it.
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-AT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restoring the culture keeps de-AT from reaching tests in other classes that run on the
        ' same thread.
        Threading.Thread.CurrentThread.CurrentCulture = m_Culture
    End Sub

    Private Shared Function RowOf(grid As DataGridView, liegId As String, objId As String) As Integer
        ' A row is found by its bound liegid and objekt_id. First throws when no row matches.
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.DataBoundItem("liegid").ToString() = liegId AndAlso r.DataBoundItem("objekt_id").ToString() = objId).Index
    End Function

    <Fact>
    Public Sub AddPicksAnObjectWithoutEntryAndTheListShowsTheNewEntry()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager Nord")
        ' 100001-001 already has an entry, so the picker lists only objects without one.
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '001')")
        Dim brs = Ui.ShowMain()

        Ui.Raise(brs.cmnuBrs, "OnItemClicked", New ToolStripItemClickedEventArgs(brs.add_brandschutz))
        Dim pick = brs.panMain.Controls.OfType(Of BrsAuswahl)().Single()
        Assert.Equal({"100001-000", "100002-000", "100002-001"}, pick.dgLiegenschaft.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("colLiegID").Value & "-" & r.Cells("colOBJID").Value))
        pick.txtFilter.Text = "Lager"
        ' The text filter keeps the two rows of 'Lager Nord'. Clicking the filter icon gives the
        ' same two rows.
        Assert.Equal(2, pick.dgLiegenschaft.Rows.Count)
        Ui.Raise(pick.picFilter, "OnClick")
        Assert.Equal(2, pick.dgLiegenschaft.Rows.Count)
        ' The edit view (WPF) is asked for and can't open here: one message, then the list again.
        Dim shown = Ui.Answering({DialogResult.OK}, Sub() Ui.ClickCell(pick.dgLiegenschaft, "colAuswahl", 1))

        ' The test expects exactly one message, 'Fehler'.
        Assert.Equal({"Fehler"}, shown)
        ' The entry for row 1 of the filtered list, 100002-001, is still created.
        Assert.Equal(1L, Db.Value("select count(*) from t_brandschutz where liegid = '100002' and objekt_id = '001'"))
        Assert.True(brs.panBrand.Visible)
        Assert.Equal({"100001", "100002"}, Ui.Column(brs.dgBrand, "liegid"))

        ' Without write permission the menu does not open.
        Db.Exec("update t_security_policy set allowwrite = false where objectname in ('Brandschutz', 'BrandschutzBuch')")
        Dim opening As New System.ComponentModel.CancelEventArgs()
        ' A new main view is shown so the withdrawn write right is read. Cancel set on Opening
        ' means the menu stays shut.
        Ui.Raise(Ui.ShowMain().cmnuBrs, "OnOpening", opening)
        Assert.True(opening.Cancel)
    End Sub

    <Fact>
    Public Sub DeleteIsRefusedWhileLogbookRowsExistAndOtherwiseTakesDatesAndTrainings()
        Db.Fresh()
        Db.AddProperty("100001")
        ' Entry 1 is 100001-000 and entry 2 is 100001-001. Each has a date and a training.
        Db.Exec("insert into t_brandschutz (auto_id, liegid, objekt_id) values (1, '100001', '000'), (2, '100001', '001')")
        ' A logbook row under the key '100001-000' is what blocks deleting entry 1.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandnr) values ('100001-000', '2026', '1')")
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('Brandschutz', 'BrandverhuetungManPruef', 'BMA', 1, '100001-000'), ('Brandschutz', 'BrandverhuetungManPruef', 'BMA', 2, '100001-001')")
        Db.Exec("insert into t_brandschutz_schulung (brs_autoid, pnr) values (1, '0000001'), (2, '0000001')")
        Dim brs = Ui.ShowMain()

        ' The refused delete of entry 1 gives two dialogs.
        Assert.Equal(2, Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(brs.dgBrand, "colDelete", RowOf(brs.dgBrand, "100001", "000"))).Count)
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(brs.dgBrand, "colDelete", RowOf(brs.dgBrand, "100001", "001")))

        Assert.Equal({"000"}, Ui.Column(brs.dgBrand, "objekt_id"))
        ' Only entry 1 is left in the table.
        Assert.Equal("1", Db.Value("select string_agg(auto_id::text, ',') from t_brandschutz"))
        ' Entry 1's date stays because its delete was refused.
        Assert.Equal(1L, Db.Value("select count(*) from t_fm_termine where zuid = 1"))
        ' Both counts must be zero. Their sum is 0L only if entry 2's date and training are both
        ' gone.
        Assert.Equal(0L, Db.Value("select count(*) from t_fm_termine where zuid = 2") + Db.Value("select count(*) from t_brandschutz_schulung where brs_autoid = 2"))
    End Sub

    <Fact>
    Public Sub DeleteTickedEntriesListsTheRefusedOnes()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000'), ('100001', '001'), ('100002', '000')")
        ' 100001-001 has a logbook row, so it is the ticked entry that gets refused.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandnr) values ('100001-001', '2026', '1')")
        Dim brs = Ui.ShowMain()
        brs.dgBrand.Rows(RowOf(brs.dgBrand, "100001", "001")).Cells("colSelect").Value = True
        brs.dgBrand.Rows(RowOf(brs.dgBrand, "100002", "000")).Cells("colSelect").Value = True

        Dim shown = Ui.Answering({DialogResult.Yes, DialogResult.OK, DialogResult.OK}, Sub() brs.cmdDeleteObjects.PerformClick())

        ' Three dialogs are shown: the Yes, then two OKs.
        Assert.Equal(3, shown.Count)
        ' The clipboard text after its first colon, with leading spaces and line breaks cut, is
        ' the refused key and a newline. The count of 2 in Split keeps any later colons in that
        ' part.
        Assert.Equal("100001-001" & vbNewLine, Clipboard.GetText().Split({":"}, 2, StringSplitOptions.None)(1).TrimStart(" "c, vbCr, vbLf))
        Assert.Equal({"000", "001"}, Ui.Column(brs.dgBrand, "objekt_id"))
        ' 100002-000 is deleted. 100001-000 was not ticked and stays.
        Assert.Equal("100001-000,100001-001", Db.Value("select string_agg(liegid || '-' || objekt_id, ',' order by objekt_id) from t_brandschutz"))
    End Sub

    <Fact>
    Public Sub MissingPropertyEntriesAreListedTickedAndCreated()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager Nord")
        ' Of the three '000' objects, only 100001's lacks an entry.
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '001'), ('100002', '000'), ('100002', '001')")
        Dim brs = Ui.ShowMain()
        Dim listed As List(Of String) = Nothing, left As Integer = -1

        Ui.Dialog(Of FFehlendeObjIDsAnlegen)(Sub() brs.cmnuFehlendeLiegenschaften.PerformClick(),
                                            Sub(f)
                                                listed = Ui.Column(f.dgFehlende, "liegid")
                                                ' Every listed row is ticked and saved. The grid is
                                                ' then empty, since nothing is missing any more.
                                                f.cmnuAlle.PerformClick()
                                                Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
                                                left = f.dgFehlende.Rows.Count
                                            End Sub)

        Assert.Equal({"100001"}, listed)
        Assert.Equal(0, left)
        ' The created entry has bs_schulung false.
        Assert.Equal(False, Db.Value("select bs_schulung from t_brandschutz where liegid = '100001' and objekt_id = '000'"))
    End Sub

    <Fact>
    Public Sub OverviewListsTheComingDatesOfAllSourcesAndFiltersThemByTheCombos()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager Nord")
        ' soon is 3 days ahead and later is 60. The second BMA date, 'später', at 60 days, is
        ' missing from the list asserted below.
        Dim soon = Today.AddDays(3), later = Today.AddDays(60)
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id, bezeichnung, datum_erinnerung) values (1, 701, 440, '100001-001', 'Fluchtplan', @p0)", soon)
        ' A monthly reminder is dropped when its self-inspection has the month ticked (März), kept otherwise (April).
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, rkv_id, jahr, inhalt, mar) values (1, '100001-000', '2026', 'Löscher', true)")
        Db.Exec("insert into t_fm_termine (bereich, terkategorie, terbeschreibung, zuid, zuidtext, erinnerungsdt) values ('Brandschutzbuch', 'Eigenkontrolle-März', 'EK März', 1, '100001-000', @p0), " &
                "('Brandschutzbuch', 'Eigenkontrolle-April', 'EK April', 1, '100001-000', @p0), ('Brandschutz', 'BMA', 'BMA prüfen', 5, '100002-001', @p0), ('Brandschutz', 'BMA', 'später', 5, '100002-001', @p1)", soon, later)
        ' The list shows a defect as "art / bemerkung": 'Mangel / Löscher fehlt'.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollemangel (eigenkontrolleid, art, bemerkung, erinnerungsdatum, meldedatum) values (1, 'Mangel', 'Löscher fehlt', @p0, now())", soon)
        Db.Exec("insert into t_brandschutzbuch_uebung (rkvid, beschreibung, abgeschlossen) values ('100002-001', 'Räumung', @p0)", soon)
        Db.Exec("insert into t_brandschutzbuch_rundgang (autoid, rkv_id, rundgangwann, beschreibung) values (1, '100002-001', @p0, 'Rundgang')", soon)
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, beschreibung, behebungsfrist) values (1, 'Tür', @p0)", soon)
        Dim brs = Ui.ShowMain()
        Dim all, rounds, ofLager As List(Of String)

        Ui.Dialog(Of FUebersichtBrandschutzEintraege)(Sub() brs.cmdUebersicht.PerformClick(),
                                                     Sub(f)
                                                         ' The first list is read with chkFilterBSB unticked.
                                                         f.chkFilterBSB.Checked = False
                                                         all = Ui.Column(f.dgDaten, "beschreibung")
                                                         ' The kind combo narrows the list to tours. Its
                                                         ' value "-1" clears that filter before the property
                                                         ' filter is set.
                                                         f.cbUnterscheidung.SelectedValue = "BrandschutzRundgang"
                                                         rounds = Ui.Column(f.dgDaten, "beschreibung")
                                                         f.cbUnterscheidung.SelectedValue = "-1"
                                                         f.cbLiegenschaft.SelectedValue = "100002"
                                                         ofLager = Ui.Column(f.dgDaten, "beschreibung")
                                                     End Sub)

        ' Every source listed here has one entry, except the ticked März reminder and the 60-day
        ' date.
        Assert.Equal({"BMA prüfen", "EK April", "Fluchtplan", "Mangel / Löscher fehlt", "Räumung", "Rundgang", "Tür"}, all.OrderBy(Function(x) x))
        Assert.Equal({"Rundgang"}, rounds)
        Assert.Equal({"BMA prüfen", "Räumung", "Rundgang", "Tür"}, ofLager.OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub OverviewWithoutDatesIsEmptyAndKeepsOnlyReadableOrOwnProperties()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager Nord")
        Dim brs = Ui.ShowMain()
        Dim none As Integer = -1, own, readable As List(Of String)
        ' 100 is added when the checkbox is unticked, so 0 shows both an empty list and a ticked
        ' chkFilterBSB.
        Ui.Dialog(Of FUebersichtBrandschutzEintraege)(Sub() brs.cmdUebersicht.PerformClick(), Sub(f) none = f.dgDaten.Rows.Count + If(f.chkFilterBSB.Checked, 0, 100))

        For Each id In {"100001", "100002"}
            ' rkvid and beschreibung get the same key, so the description column shows which
            ' property each exercise belongs to.
            Db.Exec("insert into t_brandschutzbuch_uebung (rkvid, beschreibung, abgeschlossen) values (@p0, @p0, @p1)", id & "-001", Today.AddDays(1))
        Next
        ' The signed-in user (PNR 0000001) is officer of 100002 only; without full rights, 100002 may not be read.
        Db.Exec("update t_objekt set brand_beauf = '0000001' where liegid = '100002'")
        ' With chkFilterBSB left ticked, only 100002's exercise is shown, the property where the
        ' user is officer.
        Ui.Dialog(Of FUebersichtBrandschutzEintraege)(Sub() brs.cmdUebersicht.PerformClick(), Sub(f) own = Ui.Column(f.dgDaten, "beschreibung"))
        ' Level 200 on both policies and a denied read on 100002 take away full rights. The
        ' unticked list then shows only 100001.
        Db.Exec("update t_security_policy set grouplevel = 200 where objectname in ('Brandschutz', 'BrandschutzBuch')")
        Db.Exec("insert into t_security_policy (userid, objectname, rkv_id, allowread, allowwrite, grouplevel) values (1, 'Brandschutz', '100002', false, false, 200)")
        Ui.Dialog(Of FUebersichtBrandschutzEintraege)(Sub() brs.cmdUebersicht.PerformClick(),
                                                     Sub(f)
                                                         f.chkFilterBSB.Checked = False
                                                         readable = Ui.Column(f.dgDaten, "beschreibung")
                                                     End Sub)

        Assert.Equal(0, none)
        Assert.Equal({"100002-001"}, own)
        Assert.Equal({"100001-001"}, readable)
    End Sub

    <Fact>
    Public Sub HistoryIsFilteredByUserAndPeriodAndExportedToExcel()
        Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, inhalt) values (7, 'Löscher prüfen')")
        Db.Exec("insert into t_brandschutzbuch_uebung (autoid, beschreibung) values (3, 'Räumung'); delete from t_fm_changetracking") ' the history below stands instead
        ' mmuster has one change 2 days old and one 40 days old. eberg has one change 1 day old.
        Db.Exec("insert into t_fm_changetracking (username, tablename, primarykeyvalue, type, fieldname, newvalue, updatedate) values " &
                "('mmuster@Max Muster', 'T_Brandschutzbuch_Eigenkontrolle', '7', 'U', 'Inhalt', 'Löscher prüfen', now() - interval '2 days'), " &
                "('mmuster@Max Muster', 'T_Brandschutzbuch_Uebung', '3', 'I', 'Beschreibung', 'Räumung', now() - interval '40 days'), " &
                "('eberg@Eva Berger', 'T_Brandschutzbuch_Uebung', '3', 'U', 'Beschreibung', 'Räumung', now() - interval '1 days')")
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "brandschutz_i8_historie.xls")
        ' File.Delete does not fail on a missing file. The call makes sure the workbook read below
        ' is the one this export wrote.
        IO.File.Delete(file)
        Dim brs = Ui.ShowMain()
        Dim users, entries As List(Of String), shown As List(Of String) = Nothing

        Ui.Dialog(Of FDatenHistorie)(Sub() brs.cmnuHistorie.PerformClick(),
                                    Sub(f)
                                        ' The user list starts with 'keine Auswahl', followed by
                                        ' the names after '@', surname first and in alphabetical
                                        ' order.
                                        users = f.cmbBenutzer.Items.Cast(Of DataRowView).Select(Function(r) r("benutzername").ToString()).ToList()
                                        ' The combo's value is the part of the user name before
                                        ' '@'.
                                        f.cmbBenutzer.SelectedValue = "mmuster"
                                        ' Starting the period 7 days back drops mmuster's
                                        ' 40-day-old change, and the user filter drops eberg's.
                                        f.dtpVon.Value = Today.AddDays(-7)
                                        f.dtpVon.Checked = True
                                        f.cmdReload.PerformClick()
                                        entries = Ui.Column(f.dgDaten, "eintrag")
                                        f.tbFolderAusgabe.Text = file
                                        shown = Ui.Answering({DialogResult.OK}, Sub() f.cmdExcelExport.PerformClick())
                                    End Sub)

        Assert.Equal({"keine Auswahl", "Berger Eva", "Muster Max"}, users)
        Assert.Equal({"Löscher prüfen"}, entries)
        Assert.Single(shown)
        Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(IO.File.OpenRead(file)).GetSheetAt(0)
        ' LastRowNum 1 means row 0, presumably the header, and one data row.
        Assert.Equal(1, sheet.LastRowNum)
        Assert.Contains("Löscher prüfen", sheet.GetRow(1).Cells.Select(Function(c) c.ToString()))
    End Sub

    <Fact>
    Public Sub RestartCreatesTheMissingSelfInspectionProcesses()
        Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (autoid, obergruppenname) values (1, 'Technik')")
        ' Inspection 1 is from 2026 and inspection 2 from 2013. Both have a März date.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, rkv_id, jahr, obergrpid, inhalt) values (1, '100001-000', '2026', 1, 'Löscher'), (2, '100001-000', '2013', 1, 'alt')")
        Db.Exec("insert into t_fm_termine (bereich, terkategorie, zuid, zuidtext) values ('Brandschutzbuch', 'Eigenkontrolle-März', 1, '100001-000'), " &
                "('Brandschutzbuch', 'Eigenkontrolle-April', 1, '100001-000'), ('Brandschutzbuch', 'Eigenkontrolle-März', 2, '100001-000')")
        ' Inspection 1 already has a process for April.
        Db.Exec("insert into t_pm_evroot (bereich, subbereich, eventsenderid, statusnum) values ('Brandschutzbuch', 'Eigenkontrolle-April', '1', 10)")
        Dim brs = Ui.ShowMain()

        Assert.Equal(2, Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() brs.cmnProzesseNeuStarten.PerformClick()).Count)

        ' One process is added: März for inspection 1. April already existed, and the 2013
        ' inspection gets none.
        Assert.Equal(2L, Db.Value("select count(*) from t_pm_evroot"))
        ' The reminder is written as yyyyMMddHHmmss: 1 March 2026 at midnight gives
        ' 20260301000000.
        Assert.Equal("20260301000000", Db.Value("select (xpath('/Termin/ErinnerungsDT/text()', params))[1]::text from t_pm_evroot where subbereich = 'Eigenkontrolle-März' and eventsenderid = '1'"))
    End Sub

End Class
