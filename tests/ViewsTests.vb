' The views of a logbook line (officers sheet, plans, drills, external inspections) as the logbook
' creates them for the line's type, and the training records dialog the officers sheet opens.
Imports TORTERIO.PlugInLib
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.BLL.Documents

Public Class ViewsTests

    ''' <summary>
    ''' The current year as text, taken once when the class loads; it is the year of the logbook
    ''' lines and drill views the tests create.
    ''' </summary>
    Private Shared ReadOnly Jahr As String = CStr(Now.Year)

    ''' <summary>Property 100001 with its entry "000" (made as the plug-in makes one) and the main list shown.</summary>
    Private Shared Function Ds() As TORTERIODataSource
        ' Each test starts from a fresh database, so rows inserted by one test never reach
        ' another.
        Dim source = Db.Fresh()
        Db.AddProperty("100001")
        ' The entry row comes from the plug-in's own SQL builder, so it has the columns the
        ' plug-in itself would give it.
        Db.Exec(Dblayer.GetSQLBrandschutzeintrag(Nothing, "100001", "000"))
        ' The returned control is not used; opening the main window loads the plug-in as at start,
        ' and the views created later rely on that.
        Ui.ShowMain()
        Return source
    End Function

    ''' <summary>Persons, the officers of object 001, the logbook's "ie" line (with the page it shows) and two fire sections.</summary>
    Private Shared Function OfficersSheet(ds As TORTERIODataSource) As ucBrowser
        ' Only two of the four persons have an ident, so the sheet's two ways of naming a person
        ' both get exercised.
        Db.Exec("insert into t_fms_person (pnr, ident, fnam, vnam) values ('0000101', 'HUB', 'Huber', 'Anna'), ('0000102', '', 'Maier', 'Karl'), ('0000103', '', 'Berger', 'Eva'), ('0000104', 'WOL', 'Wolf', 'Peter')")
        ' With no where clause, these updates set every row, which here is the single object and
        ' the single fire-protection row.
        Db.Exec("update t_objekt set brand_beauf = '0000101;', brand_vertret = '0000102;'")
        Db.Exec("update t_brandschutz set bs_bswart = '0000103;', perserinnerung = '0000104;0000102;', bs_ordnung = true")
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, link, sortierung) values ('100001', @p0, 1, '1', 'ie', 'Brandschutzbeauftragter', 'https://intranet/brandschutz/bsb.html', 1)", Jahr)
        ' The sections are inserted in reverse name order, so the grid's ascending order in the
        ' tests shows it sorts them itself.
        Db.Exec("insert into t_brandschutzbuch_brandabschnitt (rkvid, brandabschnitt, pnrs) values ('100001', 'BA 2 Lager', '0000104;'), ('100001', 'BA 1 Büro', '0000101;0000104;')")
        ' Page "0" makes the browser panel show the line's link, unlike the document page used
        ' later.
        Return Ui.Shown(New ucBrowser(ds, 1, "100001", "000", PlugInManager.Instance, "0"))
    End Function

    <Fact>
    Public Sub OfficersSheetShowsAndSavesPersonsAndFlags()
        Dim uc = OfficersSheet(Ds())

        ' A person with an ident is shown by the ident; one without is shown as surname and
        ' forename, as the deputy is on the next line.
        Assert.Equal("HUB", uc.tbBSB.Text)
        Assert.Equal("Maier Karl", uc.tbBSBStv.Text)
        Assert.Equal("Berger Eva", uc.tbBSBWart.Text)
        ' Several people keep their stored order and are joined by ";", each named by the same
        ' ident-or-name rule.
        Assert.Equal("WOL;Maier Karl", uc.tbPersErinnerung.Text)
        Assert.True(uc.chkOrdnung.Checked)
        Assert.Equal({"BA 1 Büro", "BA 2 Lager"}, Ui.Column(uc.dgAbschnitte, "brandabschnitt"))
        ' Row 0 is the office section after sorting; its stored number list "0000101;0000104;" is
        ' shown as the idents joined by ";".
        Assert.Equal("HUB;WOL", Ui.Column(uc.dgAbschnitte, "Idents")(0))
        Assert.Equal("https://intranet/brandschutz/bsb.html", uc.SplitContainer1.Panel2.Controls.OfType(Of CefSharpBrowserControls.CefSharpBrowserWinForms).Single().Address)

        ' The save takes the person numbers from the box's Tag, not from its text, so setting the
        ' Tag alone is enough to change the deputy.
        uc.tbBSBStv.Tag = "0000103;"
        uc.chkOrdnung.Checked = False
        uc.chkPlan.Checked = True
        ' The save opens a modal window; Answering gives the first window OK and any further one
        ' Cancel.
        Ui.Answering({DialogResult.OK}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal("0000103;", Db.Value("select brand_vertret from t_objekt where objid = '001'"))
        Assert.Equal({False, True}, {Db.Value("select bs_ordnung from t_brandschutz"), Db.Value("select bs_plan_aktuell from t_brandschutz")})

        ' Row 1 is the storage section after sorting; the delete asks for confirmation first, and
        ' Yes removes it from the grid.
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(uc.dgAbschnitte, "colDelete", 1))
        Assert.Equal({"BA 1 Büro"}, Ui.Column(uc.dgAbschnitte, "brandabschnitt"))
    End Sub

    <Fact>
    Public Sub OfficersSheetBrowserShowsTheLinesDocumentWhenSoSet()
        ' The class name qualifies the call, because in case-insensitive VB a bare Ds() here would
        ' refer to the local variable being declared.
        Dim ds = ViewsTests.Ds()
        Db.Exec("insert into ixdoc (id, name, path, label, ext) values (9, 'Brandschutzordnung', 'L:\Dokumente', 'bso', 'pdf')")
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id) values (9, 701, 100, '100001')")
        ' The shared setting makes the browser show the filed document of page "9" instead of the
        ' link; the Finally below switches it back for the other tests.
        PropertyService.Set("RKVView.Brandschutzmanagement.BSB.ShowDocumentsBrowser", True)
        Try
            Dim browser = Ui.Shown(New ucBrowser(ds, 1, "100001", "000", PlugInManager.Instance, "9")).SplitContainer1.Panel2.Controls.OfType(Of CefSharpBrowserControls.CefSharpBrowserWinForms).Single()
            ' With no stored content yet, the address is built from the document's path, label and
            ' extension, e.g. L:\Dokumente + bso + pdf.
            Assert.Equal("L:\Dokumente\bso.pdf", browser.Address)

            ' Once the document has stored bytes, the next browser points at a file under the
            ' application data folder, named by document id and document name.
            Db.Exec("insert into t_doc_bin (docid, data) values (9, @p0)", New Byte() {37, 80, 68, 70})
            browser = Ui.Shown(New ucBrowser(ds, 1, "100001", "000", PlugInManager.Instance, "9")).SplitContainer1.Panel2.Controls.OfType(Of CefSharpBrowserControls.CefSharpBrowserWinForms).Single()
            Assert.Equal(IO.Path.Combine(PlugInManager.AppDataPath, "Dokumente", "9", "Brandschutzordnung.pdf"), browser.Address)
        Finally
            PropertyService.Set("RKVView.Brandschutzmanagement.BSB.ShowDocumentsBrowser", False)
        End Try
    End Sub

    <Fact>
    Public Sub OfficersSheetPicksPersonsAndAddsFireSections()
        Dim uc = OfficersSheet(Ds())

        ' The picker ticks two more people; the text on the next line keeps the existing warden
        ' first and then adds the two picked ones.
        Ui.Dialog(Of FPersauswahl)(Sub() uc.cmdIpaSelectBSBWart.PerformClick(), Ui.Pick("pnr", "0000101", "0000104"))
        Assert.Equal("Berger Eva;HUB;WOL", uc.tbBSBWart.Text)
        Ui.Answering({DialogResult.OK}, Sub() uc.cmdSave.PerformClick())
        ' The stored list ends with ";", so the split drops the empty entry, and it is sorted
        ' because the test does not fix the stored order.
        Assert.Equal(New String() {"0000101", "0000103", "0000104"}, Db.Value("select bs_bswart from t_brandschutz").ToString().Split({";"c}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(p) p))

        ' The lookup window adds "BA 3 Keller", which sorts last, so it is row 2 of the grid.
        Ui.Dialog(Of FEintragAdd)(Sub() uc.cmdAddAbschnitt.PerformClick(), Ui.AddLookupValue("BA 3 Keller"))
        Assert.Equal({"BA 1 Büro", "BA 2 Lager", "BA 3 Keller"}, Ui.Column(uc.dgAbschnitte, "brandabschnitt"))
        Assert.Equal("100001", Db.Value("select rkvid from t_brandschutzbuch_brandabschnitt where brandabschnitt = 'BA 3 Keller'"))

        ' A click on the person cell of row 2 opens the picker for that section only; StartsWith
        ' allows for a separator after the stored number.
        Ui.Dialog(Of FPersauswahl)(Sub() Ui.ClickCell(uc.dgAbschnitte, "colPNR", 2), Ui.Pick("pnr", "0000102"))
        Assert.StartsWith("0000102", Db.Value("select pnrs from t_brandschutzbuch_brandabschnitt where brandabschnitt = 'BA 3 Keller'").ToString())
    End Sub

    <Fact>
    Public Sub TrainingRecordsOfARoleAreAddedChangedSavedAndDeleted()
        Dim uc = OfficersSheet(Ds())
        ' Both records belong to entry 1: one for the officer, one for the deputy.
        Db.Exec("insert into t_brandschutz_schulung (brs_autoid, pnr, schulungsname, objecttype, schulungsdt) values (1, '0000101', 'Grundkurs', '1', '2021-05-05'), (1, '0000102', 'Stellvertreterkurs', '2', '2020-01-01')")
        ' Picking adds person 0000104 to the officers, next to 0000101, so the training dialog can
        ' offer that person.
        Ui.Dialog(Of FPersauswahl)(Sub() uc.cmdIpaSelectBSB.PerformClick(), Ui.Pick("pnr", "0000104"))

        Ui.Dialog(Of BrsPersonAnzeige)(Sub() uc.cmdSchulungBSB.PerformClick(),
                                      Sub(f)
                                          ' Only the officer's course is listed, not the deputy's,
                                          ' so the dialog shows the records of its own role.
                                          Assert.Equal({"Grundkurs"}, Ui.Column(f.dgBrandSchulung, "schulungsname"))
                                          f.cbPerName.SelectedValue = "0000104"
                                          f.tbSchulungsname.Text = "Aufbaukurs"
                                          f.cmdAdd.PerformClick()
                                          Assert.Equal({"Huber Anna", "Wolf Peter"}, Ui.Column(f.dgBrandSchulung, "pername"))

                                          ' Focus goes to the grid and then to the button, as a
                                          ' user's would, around the cell edit before the save is
                                          ' clicked.
                                          f.dgBrandSchulung.Focus()
                                          f.dgBrandSchulung.Rows(0).Cells("colSchulungsDT").Value = Now.Date
                                          Assert.True(f.cmdSave.Enabled)
                                          f.cmdSave.Focus()
                                          ' This Answering runs inside the step of the outer
                                          ' Dialog; the shared depth counter lets only the inner
                                          ' watch answer windows meanwhile.
                                          Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
                                          Assert.Equal(Now.Date, CDate(Db.Value("select schulungsdt from t_brandschutz_schulung where schulungsname = 'Grundkurs'")).Date)

                                          Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(f.dgBrandSchulung, "colDelete", 1))
                                          Assert.Equal({"Grundkurs"}, Ui.Column(f.dgBrandSchulung, "schulungsname"))
                                          Assert.Equal(2L, Db.Value("select count(*) from t_brandschutz_schulung"))

                                          ' The link label is clicked through its protected
                                          ' handler with its first link, as a real click would
                                          ' raise it.
                                          Dim docs = Ui.Dialog(Of FDoc)(Sub() Ui.Raise(f.lbDoc, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.lbDoc.Links(0))))
                                          Assert.Equal("Dokumente - 100001-000", docs.Text)
                                          Assert.Equal(DocumentAssignType.BrandschutzPerson, docs.DocAssignType)
                                      End Sub)
    End Sub

    <Fact>
    Public Sub TrainingOfTheSeparateOrderOfficerAndTheWardenOpensOnANewEntry()
        Dim ds = ViewsTests.Ds()
        ' A bare "ie" line with an empty link, for an entry whose training buttons have no people
        ' to show.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandtyp, link) values ('100001', @p0, 'ie', '')", Jahr)
        Dim uc = Ui.Shown(New ucBrowser(ds, 1, "100001", "000", PlugInManager.Instance, "0"))
        For Each button In {uc.cmdSchulungAuftrag, uc.cmdSchulungBSBWart}
            ' Answering with no answers cancels each window; texts:=True returns the message-box
            ' text so the message can be checked.
            Assert.Contains("Es sind noch keine Personen zugeordnet!", Ui.Answering({}, Sub() button.PerformClick(), texts:=True))
        Next
    End Sub

    <Fact>
    Public Sub PlansComeFromThePlanFolderAndFiledDocuments()
        Dim ds = ViewsTests.Ds()
        ' A fresh folder under the temp path, so runs never share plan files; it is deleted in the
        ' Finally.
        Dim tree = IO.Path.Combine(IO.Path.GetTempPath(), "themenberichte_" & Guid.NewGuid().ToString("N"))
        ' The plan of 100002 sits in another property's folder and must not be listed for 100001.
        For Each plan In {"100001 Hauptwerk/BRANDSCHUTZPLAENE/100001 EG.pdf", "100001 Hauptwerk/BRANDSCHUTZPLAENE/100001 Lage.dwf", "100002 Lager/BRANDSCHUTZPLAENE/100002 EG.pdf"}
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(tree, plan)))
            IO.File.WriteAllText(IO.Path.Combine(tree, plan), "Plan")
        Next
        Db.Exec("insert into ixdoc (id, name, path, label, ext) values (7, 'Fluchtwegplan', '/tmp', 'fluchtweg', 'pdf')")
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id, bezeichnung) values (7, 701, 440, '100001', 'Fluchtwegplan')")
        Db.Exec("insert into t_doc_bin (docid, data) values (7, @p0)", New Byte() {37, 80, 68, 70})
        Try
            PlugInManager.ThemeReportFilesPath = tree
            Dim uc = Ui.Shown(New ucPlan(PlugInManager.Instance, "100001", Jahr, ds))
            Dim openPlan As Action = Sub() Ui.Raise(uc.ListView1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
            ' Plans from the folder are listed by file name without extension; the filed document
            ' is listed by its label.
            Assert.Equal({"100001 EG", "100001 Lage", "Fluchtwegplan"}, uc.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

            uc.ListView1.Items(1).Selected = True
            openPlan()
            ' A .dwf plan is handed to the plug-in manager as a drawing, not opened as a document.
            Assert.Equal(IO.Path.Combine(tree, "100001 Hauptwerk/BRANDSCHUTZPLAENE/100001 Lage.dwf"), PlugInManager.Instance.OpenedDrawing)
            ' Exactly one item stays selected, so the double click opens only the filed document.
            uc.ListView1.Items(1).Selected = False
            uc.ListView1.Items(2).Selected = True
            ' Opening the filed document shows one window, answered OK, and writes the file under
            ' the application data folder.
            Ui.Answering({DialogResult.OK}, openPlan)
            Assert.True(IO.File.Exists(IO.Path.Combine(PlugInManager.AppDataPath, "Dokumente", "7", "Fluchtwegplan.pdf")))

            ' With no step given, Dialog closes the document window with Cancel, so the plan count
            ' stays three.
            Dim add = Ui.Dialog(Of FDoc)(Sub() uc.cmdAddPlan.PerformClick())
            Assert.Equal({"pdf", "dwf"}, add.UseExtensions)
            Assert.Equal(3, uc.ListView1.Items.Count)

            ' With no plan folder set, only the filed document remains.
            PlugInManager.ThemeReportFilesPath = ""
            uc = Ui.Shown(New ucPlan(PlugInManager.Instance, "100001", Jahr, ds))
            Assert.Equal({"Fluchtwegplan"}, uc.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Finally
            PlugInManager.ThemeReportFilesPath = ""
            IO.Directory.Delete(tree, True)
        End Try
    End Sub

    ''' <summary>The lightning-protection check of entry 1 as the edit view stores it: last 1 March 2024, next 1 March 2025, every year.</summary>
    Private Shared Function ExternalInspections(ds As TORTERIODataSource) As ucExterneBrandschutz
        ' The stored last date is 2024-03-01 and the next is 2025-03-01, one year apart, matching
        ' the interval of 1.
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, terbeschreibung, zuid, zuidtext, datum1, erledigungsdt, intervall1, einheit1) " &
                "values ('Brandschutz', 'BlitzschutzPruef', 'BlitzschutzPruef', 'Prüfung der Blitzschutzanlage', 1, '100001-000', '2024-03-01', '2025-03-01', 1, 7)")
        Return Ui.Shown(New ucExterneBrandschutz(ds, 1, 1, "100001", PlugInManager.Instance, "Externe Überprüfungen"))
    End Function

    <Fact>
    Public Sub ExternalInspectionDatesAreShownSavedAndGetDocuments()
        Dim uc = ExternalInspections(Ds())
        Assert.Equal({"Blitzschutzanlage"}, Ui.Column(uc.dgExtern, "obergruppe"))
        Assert.Equal("Jahr(e)", uc.dgExtern.Rows(0).Cells("colCmb").FormattedValue)

        uc.dgExtern.Focus()
        ' Next inspection and reminder are edited in the grid; the saved row must keep the last
        ' date and take both new dates.
        uc.dgExtern.Rows(0).Cells("colNaechstePruefung").Value = New Date(2026, 6, 30)
        uc.dgExtern.Rows(0).Cells("colErinnerung").Value = New Date(2026, 6, 1)
        uc.cmdSave.Focus()
        Ui.Answering({DialogResult.OK}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal({New Date(2024, 3, 1), New Date(2026, 6, 30), New Date(2026, 6, 1)}, {Db.Value("select datum1 from t_fm_termine"), Db.Value("select erledigungsdt from t_fm_termine"), Db.Value("select erinnerungsdt from t_fm_termine")})
        ' The save also leaves exactly one event for this kind of inspection with a status of at
        ' most 30.
        Assert.Equal(1L, Db.Value("select count(*) from t_pm_evroot where subbereich = 'BlitzschutzPruef' and statusnum <= 30"))

        Dim docs = Ui.Dialog(Of FDoc)(Sub() Ui.ClickCell(uc.dgExtern, "colDokumente", 0))
        Assert.Equal("Dokumente - 100001-000", docs.Text)
    End Sub

    <Fact>
    Public Sub NextInspectionIsComputedOnlyWhenSoSet()
        Dim uc = ExternalInspections(Ds())
        ' With the setting off, a new last date leaves the next date at its stored 2025-03-01.
        uc.dgExtern.Rows(0).Cells("colLetztePruefung").Value = New Date(2026, 1, 31)
        Assert.Equal(New Date(2025, 3, 1), CDate(Ui.Column(uc.dgExtern, "naechste").Single()))

        PropertyService.Set("RKVView.Brandschutz.AutomatischeDatumsberechnung", True)
        Try
            ' The same date is set again, now with the setting on: 2026-01-31 plus one year gives
            ' 2027-01-31.
            uc.dgExtern.Rows(0).Cells("colLetztePruefung").Value = New Date(2026, 1, 31)
            Assert.Equal(New Date(2027, 1, 31), CDate(Ui.Column(uc.dgExtern, "naechste").Single()))
            Dim unit = uc.dgExtern.Rows(0).Cells("colCmb")
            ' The unit is set from its display text; 2026-01-31 plus one month is clamped to
            ' 2026-02-28, since 2026 is not a leap year.
            unit.Value = unit.ParseFormattedValue("Monat(e)", unit.InheritedStyle, Nothing, Nothing)
            Assert.Equal(New Date(2026, 2, 28), CDate(Ui.Column(uc.dgExtern, "naechste").Single()))
            ' With no unit (-1), a changed last date leaves the next date at 2026-02-28.
            uc.dgExtern.Rows(0).Cells("colCmb").Value = -1
            uc.dgExtern.Rows(0).Cells("colLetztePruefung").Value = New Date(2026, 5, 5)
            Assert.Equal(New Date(2026, 2, 28), CDate(Ui.Column(uc.dgExtern, "naechste").Single()))
        Finally
            PropertyService.Set("RKVView.Brandschutz.AutomatischeDatumsberechnung", False)
        End Try
    End Sub

    Private Shared Function NewDrill(ds As TORTERIODataSource, text As String, performed As Date) As ucUebung
        ' Each call shows a new drill view for the current year; the fields set below are what a
        ' save needs here.
        Dim uc = Ui.Shown(New ucUebung(ds, 1, Jahr, PlugInManager.Instance, "100001"))
        uc.tbBeschreibung.Text = text
        uc.DateTimePicker1.Value = performed
        uc.chkBrandschutz.Checked = True
        Return uc
    End Function

    <Fact>
    Public Sub DrillIsRecordedListedSetInactiveAndDeleted()
        Dim ds = ViewsTests.Ds()
        Dim uc = NewDrill(ds, "Alarmübung Ost", Now)
        uc.tbDauerStunden.Value = 1
        uc.tbDauerMinuten.Value = 30

        ' The save asks for confirmation, answered Yes.
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal({"Alarmübung Ost"}, Ui.Column(uc.dguebung, "beschreibung"))
        Assert.Equal("Alarmübung" & vbNewLine, Ui.Column(uc.dguebung, "art")(0))
        Assert.Equal("Anzahl: 1", uc.lbAnzahl.Text)
        ' One hour and thirty minutes are shown as "1h 30min".
        Assert.Equal("1h 30min", Ui.Column(uc.dguebung, "dauer")(0))

        Dim id = Db.Value("select autoid from t_brandschutzbuch_uebung")
        Dim docs = Ui.Dialog(Of FDoc)(Sub() Ui.ClickCell(uc.dguebung, "colDokumente", 0))
        ' The document window's title uses the drill's generated id, read back from the table.
        Assert.Equal("Dokumente - 100001-" & id, docs.Text)
        ' The documents' period runs from 1 January to 31 December of the current year.
        Assert.Equal({New Date(Now.Year, 1, 1), New Date(Now.Year, 12, 31)}, {docs.DokLaufzeit.DatumFrom, docs.DokLaufzeit.DatumTo})

        ' Setting the drill inactive hides it; ticking the inactive box lists it again.
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(uc.dguebung, "colInaktiv", 0))
        Assert.Empty(Ui.Column(uc.dguebung, "beschreibung"))
        uc.chkInaktiv.Checked = True
        Assert.Equal({"Alarmübung Ost"}, Ui.Column(uc.dguebung, "beschreibung"))

        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(uc.dguebung, "colDelete", 0))
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_uebung"))
    End Sub

    <Fact>
    Public Sub DrillRecordedShowsInTheHistoryWithItsUser()
        Dim uc = NewDrill(Ds(), "Räumung", Now)
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())
        ' This change is made outside the plug-in, so no user is recorded for it.
        Db.Exec("update t_brandschutzbuch_uebung set beschreibung = 'Räumung Ost'") ' by no signed-in user
        Dim rows As List(Of String) = Nothing

        ' A new main window is opened, and the history is reached through its menu.
        Ui.Dialog(Of FDatenHistorie)(Sub() Ui.ShowMain().cmnuHistorie.PerformClick(),
                                    Sub(f)
                                        f.cmbBenutzer.SelectedValue = "1"
                                        f.cmdReload.PerformClick()
                                        rows = f.dgDaten.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", {"type", "fieldname", "newvalue", "benutzername", "eintrag"}.Select(Function(c) r.DataBoundItem(c).ToString()))).ToList()
                                    End Sub)

        ' Rows read type|field|new value|user|entry: the insert by user "1" holds the first text,
        ' while the entry column shows the current text.
        Assert.Contains("I|beschreibung|Räumung| Administrator|Räumung Ost", rows)
        ' The change made without a user is not among the rows of user "1".
        Assert.DoesNotContain(rows, Function(r) r.Contains("|Räumung Ost|"))
    End Sub

    <Fact>
    Public Sub DrillMoreThanAMonthBackNeedsThePolicy()
        Dim ds = ViewsTests.Ds()
        Dim uc = NewDrill(ds, "Räumung", Now.AddMonths(-2))
        ' While the policy row exists, a drill two months back is saved.
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())
        Assert.Equal({"Räumung"}, Ui.Column(uc.dguebung, "beschreibung"))

        Db.Exec("delete from t_security_policy where objectname = 'BrandschutzBuch2MonateZurueck'")
        ' The main window is opened again after the policy is deleted, so the plug-in starts
        ' without it.
        Ui.ShowMain()
        ' 25 days back is still within a month, so this drill is saved even without the policy.
        uc = NewDrill(ds, "Unterweisung", Now.AddDays(-25))
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())
        uc = NewDrill(ds, "Alarm", Now.AddMonths(-1).AddDays(-1))
        Dim seen = Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal(2, seen.Count)
        Assert.Equal({"Räumung", "Unterweisung"}, Ui.Column(uc.dguebung, "beschreibung"))
    End Sub

End Class
