' The reports of the main list and the logbook and the print buttons of the views: the report window gets the report and the parameters computed from
' the selection, and the plug-in's dataset hooks rewrite the data of the report definitions (stubs/reports).
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib

''' <summary>
''' Each test builds its data with the Db helpers, drives a button or menu item of the main list or
''' a logbook view, and then checks the report window that opened. The checks cover the SQL
''' parameters and report parameters that window received and the tables produced by RunReport after
''' the plug-in's dataset hooks ran. Dispose closes every report window, so in the next test the
''' last window found is one that test opened.
''' </summary>
Public Class ReportTests
    Implements IDisposable

    Public Sub New()
        ' xUnit creates a new instance for each test, so every test looks up report definitions in
        ' the "reports" folder beside the test binaries.
        PlugInManager.ReportsPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot first, because closing a form removes it from
        ' Application.OpenForms while the loop would still be enumerating it.
        For Each f In Application.OpenForms.OfType(Of FReports)().ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>The report window opened last.</summary>
    Private Shared Function Report() As FReports
        ' Last throws if no report window is open, so a click that opens no report fails at this
        ' point. Order in OpenForms stands for opening order.
        Return Application.OpenForms.OfType(Of FReports)().Last()
    End Function

    Private Shared Function Sql(r As FReports, name As String) As String
        ' Single throws when the parameter is missing or present twice, so each lookup also checks
        ' the name occurs exactly once. Convert.ToString turns a Nothing value into an empty
        ' string, which the officer-without-objects case relies on.
        Return Convert.ToString(r.SQLParameters.Single(Function(p) p.Key = name).Value)
    End Function

    Private Shared Function Par(r As FReports, name As String) As String
        ' Values are joined with "|", so a parameter holding only False reads "False" and one
        ' holding False then True reads "False|True".
        Return String.Join("|", r.ReportParameters.Single(Function(p) p.Name = name).Values)
    End Function

    ''' <summary>Two properties (100001 with an object, 100002) with their entries and two persons.</summary>
    Private Shared Function MainWithEntries() As BRSMain
        ' Every test starts from this reset database, so identity values start again. The three
        ' t_brandschutz rows below therefore get auto_id 1, 2 and 3 in insertion order.
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Nebenwerk")
        ' Officer and deputy are stored as semicolon-separated pnr lists. The report hooks are
        ' expected to replace these lists with the persons' ident values.
        Db.Exec("update t_objekt set brand_beauf = '0001;0002', brand_vertret = '0002' where liegid = '100001'")
        Db.Exec("insert into t_fms_person (pnr, ident, fnam, vnam) values ('0001', 'Huber Anna', 'Huber', 'Anna'), ('0002', 'Maier Max', 'Maier', 'Max')")
        ' The grid shows these entries in this order: rows 0 and 1 belong to property 100001
        ' (objects 000 and 001), and row 2 belongs to 100002. The Tick calls below depend on this
        ' order.
        Db.Exec("insert into t_brandschutz (liegid, objekt_id, bs_bswart) values ('100001', '000', '0002'), ('100001', '001', null), ('100002', '000', null)")
        ' Only entry 1 gets a reminder list, again as a pnr list with a trailing semicolon.
        Db.Exec("update t_brandschutz set perserinnerung = '0002;' where auto_id = 1")
        ' The main window is opened after the data is in place, so its list loads these entries.
        Return Ui.ShowMain()
    End Function

    Private Shared Sub Tick(brs As BRSMain, ParamArray rows() As Integer)
        For Each i In rows
            ' The row indexes refer to grid order, not to auto_id. The column is addressed by the
            ' name of colSelect, not by a literal.
            brs.dgBrand.Rows(i).Cells(brs.colSelect.Name).Value = True
        Next
    End Sub

    <Fact>
    Public Sub BerichteHandsTheTickedRowsAndTheHookNamesTheOfficers()
        Dim brs = MainWithEntries()
        ' With no row ticked, the click raises exactly one message, which is answered with OK. The
        ' returned list holds that single entry.
        Assert.Equal({"Brandschutzmanagement"}, Ui.Answering({DialogResult.OK}, Sub() brs.cmdReport.PerformClick()))
        Tick(brs, 0, 1)
        brs.cmdReport.PerformClick()

        Dim r = Report()
        ' @ids quotes the auto_id of each ticked row. @liegids repeats the property id once per
        ' ticked row, so two rows of 100001 give '100001','100001' rather than one value.
        Assert.Equal("'1','2'", Sql(r, "@ids"))
        Assert.Equal("'100001','100001'", Sql(r, "@liegids"))
        Assert.Equal(Now.Year, Sql(r, "@jahr"))
        Assert.Equal("False", Par(r, "EmailVisible"))
        ' Choosing a report and calling RunReport fills Results, keyed by table name, after the
        ' dataset hook has rewritten the rows.
        r.SelectedReport = "Brandschutz Plan Beauftragter"
        r.RunReport()
        Dim rows = r.Results("FM_Brandschutz_T_Brandschutz").Rows
        ' In row 0, the list 0001;0002 becomes both idents joined by ";", and the single pnr 0002
        ' becomes one ident in both the deputy and the warden column. Row 1 (object 001) shows the
        ' same officers, because the officers are set on the property's object row.
        Assert.Equal({"Huber Anna;Maier Max", "Maier Max", "Maier Max"}, {rows(0)("bs_beauf"), rows(0)("bs_beauf_stv"), rows(0)("bs_bswart")})
        Assert.Equal("Huber Anna;Maier Max", rows(1)("bs_beauf"))
        r.SelectedReport = "Gesamtübersicht"
        r.RunReport()
        ' The same rewriting reaches the overview report's tables. It also applies to the reminder
        ' list '0002;' of entry 1, which comes out as one ident without the trailing separator.
        Assert.Equal({"Huber Anna;Maier Max", "Maier Max", "Maier Max"}, {r.Results("LROOE_QRR_Brandschutz").Rows(0)("bs_beauf_obj"), r.Results("LROOE_QRR_Brandschutz").Rows(0)("bs_ident_bswart"), r.Results("FM_Brandschutz_T_BrandschutzUebersicht_zweiterTeil").Rows(0)("perserinnerung")})
    End Sub
    ''' <summary>A 900 x 600 PNG filed as a document (ixdoc, t_doc_bin, t_doc_ext) under a key, tagged as preview.</summary>
    Private Shared Sub AddPhoto(id As Integer, category As Integer, wid As Integer, key As String)
        ' The 900 x 600 size is what the later checks measure against: report photos arrive halved
        ' to 450 wide, while the signature image keeps its 900 width.
        Using bmp As New Bitmap(900, 600), ms As New IO.MemoryStream()
            bmp.Save(ms, Imaging.ImageFormat.Png)
            Db.Exec("insert into ixdoc (id, name, ext, rkvid) values (@p0, 'Foto', 'png', @p1)", id, key)
            Db.Exec("insert into t_doc_bin (docid, data) values (@p0, @p1)", id, ms.ToArray())
        End Using
        ' This line sits outside the Using block because only the binary insert needs the stream.
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id, schlagwoerter) values (@p0, @p1, @p2, @p3, 'Vorschaubild')", id, category, wid, key)
    End Sub

    <Fact>
    Public Sub BerichteHookRewritesTrainingsRoundSumsDrillsAndPhotos()
        Dim brs = MainWithEntries()
        ' One training for person 0001 only, so 0001 comes out trained and 0002 untrained.
        Db.Exec("insert into t_brandschutz_schulung (pnr, schulungsname, schulungsdt) values ('0001', 'Grundkurs', '2024-02-01')")
        Db.Exec("insert into t_brandschutzbuch_rundgang (rkv_id, jahr, rundgangwann) values ('100001', '2024', '2024-03-05')")
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, art, klassifizierung, behoben) values (1, 'Elektro', 'A', false)")
        Db.Exec("insert into t_brandschutzbuch_uebung (rkvid, jahr, abgeschlossen, raeumungsuebung, brandschutzuebung) values ('100001', '2024', '2024-05-02', true, false)")
        ' The photo uses the same category, wid and key as the round print test, which makes it
        ' the picture the defect report picks up.
        AddPhoto(1, 1460, 16, "100001-000-1")
        Tick(brs, 0)
        brs.cmdReport.PerformClick()
        Dim r = Report()
        ' The helper returns the first result table, so it only suits reports whose hook leaves
        ' the wanted table first.
        Dim run = Function(name As String) As DataTable
                      r.SelectedReport = name
                      r.RunReport()
                      Return r.Results.Values.First()
                  End Function

        Dim schulung = run("Brandschutz Schulung")
        ' Person 0002 appears once for each role MainWithEntries gives it (officer, deputy,
        ' warden). Person 0001 appears once, as officer. The rows are sorted so the check does not
        ' depend on the hook's row order.
        Assert.Equal({"0001 Bsb Ja", "0002 Bsb Nein", "0002 Bsbstv. Nein", "0002 Bsw Nein"},
                     schulung.Rows.Cast(Of DataRow).Select(Function(x) x("PNR") & " " & x("Organisation") & " " & x("geschult")).OrderBy(Function(x) x).ToArray())
        Dim summe = run("Brandschutzbuch - Rundgang Mangel (Summe)").Rows(0)
        ' One round gives the total 1. The classification and type sums are "value: count" lines,
        ' each ending in a line break. The round date 2024-03-05 yields the month name März.
        Assert.Equal({"1", "A: 1" & vbNewLine, "Elektro: 1" & vbNewLine, "März"}, {summe("gesamtrundgaenge").ToString(), summe("summeklassifizierung"), summe("summeart"), summe("monatsanzeige")})
        Dim uebung = run("Brandschutzbuch Räumungsübung").Rows(0)
        ' The completion date comes back as text in dd.MM.yyyy form.
        Assert.Equal({"02.05.2024", "2024", "False", "True"}, {uebung("abgeschlossen"), uebung("jahr"), uebung("raeumungsuebung"), uebung("brandschutzuebung")})
        Dim fotos = run("Brandschutzbuch - Offene Mängel mit Fotos").Rows(0)
        ' The picture travels as Base64 text in docdata1. Decoding it gives the stored 900 x 600
        ' PNG scaled to 450 x 300.
        Using img = Image.FromStream(New IO.MemoryStream(Convert.FromBase64String(fotos("docdata1").ToString())))
            Assert.Equal(New Size(450, 300), img.Size)
        End Using
    End Sub
    <Fact>
    Public Sub PrintMenuOverviewsHandTheChosenYearMonthAndOfficer()
        Dim brs = MainWithEntries()
        ' dauer 1 with dauermin 30 is what the reports show as "1:30 h".
        Db.Exec("insert into t_brandschutzbuch_rundgang (rkv_id, jahr, rundgangwann, dauer, dauermin) values ('100001', '2023', '2023-03-05', 1, 30)")
        brs.cmnuCmbJahr.SelectedItem = 2023
        ' Index 2 is the third month, so @monat becomes "mar", @monnr becomes "3" and the Monat
        ' parameter becomes März.
        brs.cmnuMonatsAuswahl.SelectedIndex = 2
        brs.cmnuCmbMitarbeiter.ComboBox.SelectedValue = "0002"

        brs.cmnuBSBUebersicht.PerformClick()
        Assert.Equal({"Gesamtübersicht Brandschutzbuch", "2023", "1:30 h"}, {Report().SelectedReport, Sql(Report(), "@jahr"), Par(Report(), "RundgangZeitInStunden")})
        brs.cmnuPrintMonatsbericht.PerformClick()
        Assert.Equal({"Gesamtübersicht Brandschutzbuch(Monat)", "mar", "3", "März", "1:30 h"}, {Report().SelectedReport, Sql(Report(), "@monat"), Sql(Report(), "@monnr"), Par(Report(), "Monat"), Par(Report(), "RundgangZeitInStunden")})
        brs.cmnuPrintMitarbeiter.PerformClick()
        ' @Lids lists the properties to which the chosen person 0002 is assigned: only 100001,
        ' through the object row set in MainWithEntries. The Mitarbeiter parameter carries that
        ' person's name.
        Assert.Equal({"Gesamtübersicht Brandschutzbuch Mitarbeiter", "'100001'", "Maier Max"}, {Report().SelectedReport, Sql(Report(), "@Lids"), Par(Report(), "Mitarbeiter")})
        brs.cmnuBSBRundgangMangelSumme.PerformClick()
        Assert.Equal({"Alle Mängel (Summe)", "2023", "1", "März"}, {Report().SelectedReport, Sql(Report(), "@jahr"), Report().Results("Rundgang").Rows(0)("allerundgaenge").ToString(), Report().Results("Rundgang").Rows(0)("monatsanzeige")})
        brs.cmnuAlleRundgangmaengel.PerformClick()
        Assert.Equal("Alle Mängel (Rundgang)", Report().SelectedReport)
        ' This report takes no SQL parameters at all, unlike the other items of the menu.
        Assert.Empty(Report().SQLParameters)
        ' An officer the list still offers but who is assigned to no object: the report opens without rounds.
        Db.Exec("update t_objekt set brand_beauf = '0001'")
        Assert.Empty(Ui.Answering({}, Sub() brs.cmnuPrintMitarbeiter.PerformClick()))
        ' No message appears, and both @Lids and the duration come out empty. This is where Sql's
        ' Nothing-to-empty conversion matters.
        Assert.Equal({"Gesamtübersicht Brandschutzbuch Mitarbeiter", "", ""}, {Report().SelectedReport, Sql(Report(), "@Lids"), Par(Report(), "RundgangZeitInStunden")})
    End Sub

    <Fact>
    Public Sub QuarterAndAnnualReportsOfTheTickedPropertiesGetAnAddressRowPerProperty()
        Dim brs = MainWithEntries()
        ' Two self-inspections for the current year: one ticked in April, one in October.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, inhalt, apr, okt) values ('100001', @p0, 'Feuerlöscher', true, false), ('100001', @p0, 'Notausgang', false, true)", Now.Year.ToString())
        ' Without ticked rows, the quarter item raises one message instead of opening a report.
        Assert.Equal(1, Ui.Answering({DialogResult.OK}, Sub() brs.cmnQuartal4.PerformClick()).Count)
        ' Rows 0 and 2 cover both properties, so @selrkvids below lists each property once.
        Tick(brs, 0, 2)

        brs.cmnQuartal2.PerformClick()
        Dim r = Report()
        ' Quarter 2 turns into a filter over its three month columns. Only the quarter's months
        ' are shown, so ShowMar is False and ShowApr is True.
        Assert.Equal({"Quartalsübersicht mehrere Liegenschaften", "2", "'100001','100002'", "apr=1 or mai=1 or jun=1", "False|True"},
                     {r.SelectedReport, Sql(r, "@quartal"), Sql(r, "@selrkvids"), Sql(r, "@filter"), Par(r, "ShowMar") & "|" & Par(r, "ShowApr")})
        Dim rows = r.Results("Eigenkontrollen").Rows
        ' Only the April inspection passes the quarter filter. The hook appends an address row
        ' that has no inhalt and carries "Adresse" in unterscheidung.
        Assert.Equal({"Feuerlöscher", "Adresse"}, rows.Cast(Of DataRow).Select(Function(x) If(x("inhalt") Is DBNull.Value, x("unterscheidung"), x("inhalt"))).ToArray())
        ' The address is composed as "name (id), street, postcode city".
        Assert.Equal("Hauptwerk (100001), Ringstraße 1, 1010 Wien", rows(1)("BSBAdresse"))

        brs.JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem.PerformClick()
        r = Report()
        ' The annual report keeps both inspections, so the address row moves to index 2, and
        ' December is shown.
        Assert.Equal({"Jahresübersicht mehrere Liegenschaften", "True", "Adresse"}, {r.SelectedReport, Par(r, "ShowDez"), r.Results("Eigenkontrollen").Rows(2)("unterscheidung")})
    End Sub

    <Fact>
    Public Sub DefectListsHandTheTickedPropertiesAndTheYear()
        Dim brs = MainWithEntries()
        ' Round ids 1 and 2 belong to 100001 and 100002, so each of the two defects below belongs
        ' to a different property.
        Db.Exec("insert into t_brandschutzbuch_rundgang (rkv_id, jahr) values ('100001', '2023'), ('100002', '2023')")
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, beschreibung, es1, es2) values (1, 'Tür klemmt', true, false), (2, 'Schild fehlt', false, true)")
        brs.cmnuCmbJahr.SelectedItem = 2023
        Tick(brs, 0)
        Dim shown As New List(Of String)
        ' Each item is clicked with only row 0 ticked, and every resulting report must be
        ' restricted to '100001'.
        For Each item In {brs.cmnuBSBOffeneAufJahr, brs.cmnuBSBAlleMangelErinnerungen, brs.BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem, brs.ES1, brs.ES2, brs.ES1undES2}
            item.PerformClick()
            Dim r = Report()
            Assert.Equal("'100001'", Sql(r, "@selrkvids"))
            ' Each entry records the report name without the common prefix, followed by the
            ' descriptions of its first result table.
            shown.Add(r.SelectedReport.Replace("Brandschutzbuch - ", "") & ":" & String.Join(",", r.Results.Values.First().Rows.Cast(Of DataRow).Select(Function(x) x("beschreibung"))))
        Next
        ' The defect of 100002 never appears. The reminder list is empty because no defect has a
        ' reminder. The ES2 list is empty because the 100001 defect has es2 false.
        Assert.Equal({"Offene Mängel Ausgewähltes Jahr:Tür klemmt", "Alle Mängel mit Erinnerungen Ausgewähltes Jahr:", "Offene Mängel - Alle Jahre - Listenform:Tür klemmt",
                      "Offene Mängel - Alle Jahre - Listenform ES1:Tür klemmt", "Offene Mängel - Alle Jahre - Listenform ES2:", "Offene Mängel - Alle Jahre - Listenform ES1 + ES2:Tür klemmt"}, shown)
        ' Index 1 is the second report opened in the loop, the reminder list for the chosen year,
        ' and it carries the year picked in the menu.
        Assert.Equal("2023", Sql(Application.OpenForms.OfType(Of FReports)()(1), "@jahr"))
    End Sub
    ''' <summary>This year's logbook of 100001 with self-inspections (April; October with a May date; none) opened from a row of the main list.</summary>
    Private Shared Function OpenLogbook(brs As BRSMain, Optional row As Integer = 0) As ucBrandschutzbuch
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, docanzahl, brandeintrag, sortierung) values ('100001', @p0, 1, '1', 'eigen', 0, 'Eigenkontrollen', 1), " &
                "('100001', @p0, 1, '2', 'rundgang', 0, 'Rundgänge', 2), ('100001', @p0, 1, '3', 'uebung', 0, 'Übungen', 3), ('100001', @p0, 1, '4', 'freigabeschein', 0, 'Freigabescheine', 4), " &
                "('100001', @p0, 1, '5', 'Veranstaltungsbuch', 0, 'Veranstaltungsbuch', 5)", ThisYear)
        ' Three inspections: April, October, and one with no month at all.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, inhalt, apr, okt) values ('100001', @p0, 'Feuerlöscher', true, false), ('100001', @p0, 'Notausgang', false, true), ('100001', @p0, 'Rampe', false, false)", ThisYear)
        ' The update sets every month column to false where it is null, so unticked months read
        ' false instead of null.
        Db.Exec("update t_brandschutzbuch_eigenkontrolle set " & String.Join(", ", "jan feb mar apr mai jun jul aug sep okt nov dez".Split(" "c).Select(Function(m) m & " = coalesce(" & m & ", false)")))
        ' zuid 2 points at the second inspection inserted. That is how the October inspection gets
        ' a May date.
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('Brandschutzbuch', 'Brandschutzbuch', 'Eigenkontrolle-Mai', 2, '100001')")
        Return Ui.OpenLogbook(brs, row)
    End Function

    Private Shared ReadOnly ThisYear As String = Now.Year.ToString()

    <Fact>
    Public Sub LogbookReportsHandTheLogbookYearAndPeriodAndTheHookKeepsTheQuarter()
        Dim brs = MainWithEntries()
        ' Opening from row 1 makes object 001 the logbook's object, which shows up in @zuidtext as
        ' "100001-001".
        Dim uc = OpenLogbook(brs, 1)
        uc.cmdPrint.PerformClick()

        uc.cmnQuartal2.PerformClick()
        Dim r = Report()
        ' Compared with the multi-property quarter report, a single property is passed unquoted
        ' and the month filter is "1=1". The closed-defects period is the previous quarter (1) of
        ' the same year.
        Assert.Equal({"Quartalsübersicht", "100001", ThisYear, "100001-001", "2", "1", ThisYear, "1=1", "True"},
                     {r.SelectedReport, Sql(r, "@selrkvids"), Sql(r, "@jahr"), Sql(r, "@zuidtext"), Sql(r, "@quartal"), Sql(r, "@AbgeschlosseneMaengelQuartal"), Sql(r, "@AbgeschlosseneMaengelYear"), Sql(r, "@filter"), Par(r, "ShowMai")})
        ' The October inspection counts for May through its appointment, so maidef is True for it
        ' and False for the April one.
        Assert.Equal({"Feuerlöscher False", "Notausgang True"}, r.Results("FM_Brandschutz_T_BrandschutzbuchEigen").Rows.Cast(Of DataRow).Select(Function(x) x("inhalt") & " " & x("maidef")))
        uc.cmnQuartal1.PerformClick()
        ' From quarter 1 the previous quarter wraps around: quarter 4 of the year before.
        Assert.Equal({"4", (Now.Year - 1).ToString()}, {Sql(Report(), "@AbgeschlosseneMaengelQuartal"), Sql(Report(), "@AbgeschlosseneMaengelYear")})
        uc.cmnuKeineMangel.PerformClick()
        Assert.Equal({"100001", ThisYear}, {Sql(Report(), "@id"), Report().Results("Brandschutzbuch").Rows(0)("jahr")})
        uc.cmnBrandschutzbuchStundenaufwand.PerformClick()
        ' The hours report takes property, object and logbook id separately: 100001, 001 and the
        ' first logbook's 1.
        Assert.Equal({"100001", "001", "1"}, {Sql(Report(), "@StundenLiegID"), Sql(Report(), "@StundenObjID"), Sql(Report(), "@brandbuchid")})

        Dim plans As New TreeNode("Themenberichte")
        plans.Nodes.Add("BRANDSCHUTZPLAENE").Nodes.Add("100001 Erdgeschoss.pdf")
        ' The plug-in information entry supplies a tree whose plan files under BRANDSCHUTZPLAENE
        ' the hook matches to the property by the leading id, then strips the extension.
        brs.PlugInManager.Information("nodes|FMS Baum") = New List(Of TreeNode) From {plans}
        uc.cmnBrandschutzbuch.PerformClick()
        Assert.Equal({"Brandschutzbuch", "8", "100001 Erdgeschoss"}, {Report().SelectedReport, Sql(Report(), "@CntFuerKat"), Report().Results("FM_Brandschutz_T_BranschutzbuchPlan").Rows(0)("dwgname")})

        AddPhoto(1, 1450, 0, "0002")
        ' The keyword marks the filed picture as a signature. Its key "0002" matches a pnr.
        Db.Exec("update t_doc_ext set schlagwoerter = 'Unterschrift;'")
        ' The customer setting switches the March button to its FIX variant. Finally resets it so
        ' later tests run without it.
        PropertyService.Set("RKVView.Costumer", "VELLENO")
        Try
            uc.cmdMaerz.PerformClick()
        Finally
            PropertyService.Set("RKVView.Costumer", "")
        End Try
        Dim signature = Report().Results("DSUnterschrift").Rows(0)
        ' The BSB parameter concatenates the officers' idents with no separator.
        Assert.Equal({"Monatsübersicht FIX", "3", "mar=1", "März", "Gebäude A", "Huber AnnaMaier Max", "509"},
                     {Report().SelectedReport, Sql(Report(), "@Monat"), Sql(Report(), "@filter"), Par(Report(), "Monatname"), Par(Report(), "Objektbez"), Par(Report(), "BSB"), signature("pnr")})
        ' The signature bytes are passed through unscaled, so the image keeps the 900-pixel width
        ' AddPhoto gave it.
        Assert.Equal(900, Image.FromStream(New IO.MemoryStream(CType(signature("unterschrift"), Byte()))).Width)
    End Sub
    ''' <summary>The view of the logbook line of that type, opened as a click on the line opens it (an open view is closed first).</summary>
    Private Shared Function View(Of T As Control)(uc As ucBrandschutzbuch, typ As String) As T
        ' ToList is needed because clicking cmdClose removes the view from Panel2 while the loop
        ' runs.
        For Each open As Control In uc.SplitContainer1.Panel2.Controls.Cast(Of Control).ToList()
            CType(open.Controls.Find("cmdClose", True).First(), Button).PerformClick()
        Next
        ' Single requires exactly one logbook line of the requested brandtyp.
        Dim row = uc.dgBrandbuch.Rows.Cast(Of DataGridViewRow).Single(Function(x) x.Cells("colBrandTyp").Value = typ).Index
        Ui.ClickCell(uc.dgBrandbuch, "colBrandEintrag", row)
        ' Exactly one view of type T must sit in the panel after the click.
        Return uc.SplitContainer1.Panel2.Controls.OfType(Of T)().Single()
    End Function

    <Fact>
    Public Sub SelfInspectionAndDrillPrintsHandTheLogbookYearAndMonths()
        Dim uc = OpenLogbook(MainWithEntries())
        ' This appointment links inspection 1 to April, next to the May appointment of inspection
        ' 2 from OpenLogbook.
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('Brandschutzbuch', 'Brandschutzbuch', 'Eigenkontrolle-April', 1, '100001')")
        Db.Exec("insert into t_brandschutzbuch_uebung (brandid, rkvid, jahr, abgeschlossen, beschreibung, raeumungsuebung, brandschutzuebung, unterweisung, raeumungsuebungoebb, inaktiv) values (1, '100001', @p0, now(), 'Probealarm', true, false, false, false, false)", ThisYear)
        Dim eigen = View(Of ucEigenkontrolle)(uc, "eigen")
        eigen.cmnuEigenkontrollen.PerformClick()
        ' All three inspections of the year are listed, including the one with no month.
        Assert.Equal({"Brandschutz Eigenkontrollen", "100001", ThisYear, "3"}, {Report().SelectedReport, Sql(Report(), "@rkv_id"), Sql(Report(), "@jahr"), Report().Results("Eigenkontrollen").Rows.Count.ToString()})
        eigen.nupVon.Value = 4
        eigen.nupBis.Value = 6
        ' Months 4 to 6 with chkAusgabe checked select the pending-work variant. It keeps the
        ' April inspection and the one with a May appointment, and drops the one with no month.
        eigen.chkAusgabe.Checked = True
        eigen.cmnuEigenkontrollen.PerformClick()
        Assert.Equal({"Brandschutz Eigenkontrollen Anstehende Arbeit", "Feuerlöscher,Notausgang"}, {Report().SelectedReport, String.Join(",", Report().Results("Eigenkontrollen").Rows.Cast(Of DataRow).Select(Function(x) x("inhalt")))})
        Assert.StartsWith(" and (terApr.Bereich = 'Brandschutzbuch' or terMai", Sql(Report(), "@filter"))
        eigen.cmnuEigenKontrolleExcel.PerformClick()
        ' @TempPfad is whatever PlugInManager.AppDataPath holds at the time of the click.
        Assert.Equal({"Eigenkontrollen Excel", "100001", PlugInManager.AppDataPath}, {Report().SelectedReport, Sql(Report(), "@rkv_id"), Sql(Report(), "@TempPfad")})

        Dim uebung As ucUebung = Nothing
        ' Opening the drill view must raise no message.
        Ui.Answering({}, Sub() uebung = View(Of ucUebung)(uc, "uebung"))
        uebung.cmdPrint.PerformClick()
        Assert.Equal({"Brandschutzübungen", "1", "100001", "Probealarm"}, {Report().SelectedReport, Sql(Report(), "@brandid"), Sql(Report(), "@rkvid"), Report().Results("Uebungen").Rows(0)("beschreibung")})
    End Sub

    <Fact>
    Public Sub RoundAndPermitPrintsGetTheTickedRoundsPhotosAndThePermitsQrCode()
        Dim uc = OpenLogbook(MainWithEntries())
        ' Rounds 1 and 2 last 1 h 15 and 2 h 0. Only round 2 is ticked below.
        Db.Exec("insert into t_brandschutzbuch_rundgang (rkv_id, jahr, brandbuchid, rundgangwann, dauer, dauermin, crdat) values ('100001', @p0, 1, now(), 1, 15, now()), ('100001', @p0, 1, now(), 2, 0, now())", ThisYear)
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, beschreibung, behoben) values (2, 'Tür klemmt', false)")
        AddPhoto(1, 1460, 16, "100001-000-1")
        Db.Exec("insert into t_brandschutzbuch_freigabeschein (freigabescheinreference, arbeitsort, startdatumvon, inactive) values (4, 'Dach', '2026-05-04 07:30', false)")
        Dim rundgang = View(Of ucRundgang)(uc, "rundgang")
        Dim rounds As DataTable = rundgang.dgRundgang.DataSource
        ' Ticking works through the bound table's report column rather than through a grid cell.
        rounds.Select("autoid = 2")(0)("report") = 1
        rundgang.cmdReport.PerformClick()
        Dim r = Report()
        ' Only round 2 is passed, and its duration is given in minutes: 2 × 60 + 0 = 120. The 75
        ' minutes of round 1 are left out.
        Assert.Equal({"BRANDRUNDGANG", "'2'", "120"}, {r.Group, Sql(r, "@rundgangIDs"), Par(r, "RundgangZeitInStunden")})
        r.SelectedReport = "Rundgangbericht"
        r.RunReport()
        Dim mangel = r.Results("Mangel").Rows(0)
        Assert.Equal("Tür klemmt", mangel("beschreibung"))
        Assert.Equal(450, Image.FromStream(New IO.MemoryStream(Convert.FromBase64String(mangel("docdata1").ToString()))).Width)

        Dim permits = View(Of ucFreigabescheinUebersicht)(uc, "freigabeschein").dgFreigabescheine
        Ui.ClickCell(permits, "colFreigabeschein", 0)
        Dim permit = Report().Results("Freigabeschein").Rows(0)
        ' The permit number is formed from its id (1 gives FR-1). startvon keeps only the time of
        ' 2026-05-04 07:30.
        Assert.Equal({"Freigabeschein", "1", "FR-1", "07:30:00"}, {Report().SelectedReport, Sql(Report(), "@FreigabescheinID"), permit("FRNR"), permit("startvon")})
        Using qr = New Bitmap(New IO.MemoryStream(CType(permit("FRNRQR"), Byte())))
            ' Every pixel of the QR image is either pure black or pure white. Distinct with
            ' OrderBy makes the check independent of how many there are of each.
            Assert.Equal({Color.Black.ToArgb(), Color.White.ToArgb()}, (From x In Enumerable.Range(0, qr.Width) From y In Enumerable.Range(0, qr.Height) Select qr.GetPixel(x, y).ToArgb()).Distinct().OrderBy(Function(c) c).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub SupervisorSignOffAndEventLogPrintThePropertyAndTheDay()
        Dim uc = OpenLogbook(MainWithEntries())
        Db.Exec("insert into t_brandschutzbuch_vb_datum (datum, jahr, rkvid) values ('2026-02-03', @p0, '100001')", ThisYear)
        Db.Exec("insert into t_brandschutzbuch_vb_personen (datumrefid, pnr, von, bis) values (1, '0001', '18:00', '23:00')")
        ' exact:=True makes the acknowledge click answer exactly one OK message.
        Ui.Dialog(Of FVorgesetzter)(Sub() uc.cmdVorgesetzter.PerformClick(), Sub(f) Ui.Answering({DialogResult.OK}, Sub() f.cmdQuittieren.PerformClick(), exact:=True))
        Dim r = Report()
        ' For quarter 1 of the current year, the period parameter reads "01.01.<year> bis
        ' 31.03.<year>".
        Assert.Equal({"Brandschutzbuch_Quartalsbestätigung", "'100001'", "'000'", "01.01." & ThisYear & " bis 31.03." & ThisYear, "Hauptwerk", "Quartal 1"},
                     {r.SelectedReport, Sql(r, "@LiegID"), Sql(r, "@ObjektID"), Par(r, "QuartalZeitraum"), r.Results("Objekt").Rows(0)("wirtschaftskoerper"), r.Results("Quittierungen").Rows(0)("quartal")})
        Dim log = View(Of ucVeranstaltungsbuch)(uc, "Veranstaltungsbuch").dgDaten
        Ui.Dialog(Of FVBEingabe)(Sub() Ui.ClickCell(log, "colDatum", 0), Sub(f) f.cmdPrint.PerformClick())
        ' The event-log print carries the date row (03.02.2026) and the person booked on it,
        ' resolved to a name.
        Assert.Equal({"Veranstaltungsbuch", "1", "03.02.2026", "Huber Anna"}, {Report().SelectedReport, Sql(Report(), "@DatumRefID"), Report().Results("Datum").Rows(0)("datum"), Report().Results("Personen").Rows(0)("name")})
    End Sub
    <Fact>
    Public Sub TablePrintsOfTheOverviewAndTheExternalInspectionsRenderTheirGrids()
        ' A unique temporary folder keeps printed pages of concurrent or earlier runs out of the
        ' count.
        Dim pages = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "reporttests_" & Guid.NewGuid().ToString("N"))).FullName
        Dim appData = PlugInManager.AppDataPath
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        PlugInManager.AppDataPath = pages
        ' The de-AT culture and the redirected AppDataPath are restored in Finally, together with
        ' deleting the folder.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-AT")
        ' Counting also deletes the found pages, so each call reports only the pages printed since
        ' the previous call.
        Dim printed = Function() As Integer
                          Dim files = IO.Directory.GetFiles(pages, "Tabelle_*.png")
                          Array.ForEach(files, AddressOf IO.File.Delete)
                          Return files.Length
                      End Function
        Try
            Dim brs = MainWithEntries()
            Dim restored As Boolean
            Ui.Dialog(Of FUebersichtBrandschutzEintraege)(Sub() brs.cmdUebersicht.PerformClick(),
                                                         Sub(f)
                                                             Ui.Answering({DialogResult.OK}, Sub() f.cmdPrint.PerformClick(), exact:=True)
                                                             ' Read after printing: the check column must be
                                                             ' visible again and the display column hidden again.
                                                             restored = f.dgDaten.Columns("colCHK").Visible AndAlso Not f.dgDaten.Columns("ColCHKAnzeige").Visible
                                                         End Sub)
            Assert.Equal({1, 1}, {printed(), If(restored, 1, 0)})

            ' The external inspections' print button is hidden by the view (ucExterneBrandschutz.New); its handler prints the grid.
            Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, docanzahl, brandeintrag, sortierung) values ('100001', @p0, 1, '6', 'externeInfo', 0, 'Externe Überprüfungen', 6)", ThisYear)
            Dim extern = View(Of ucExterneBrandschutz)(OpenLogbook(brs), "externeInfo")
            ' PerformClick does nothing on a button that cannot be selected, and this one is
            ' hidden. So the click is raised through OnClick directly.
            Ui.Answering({DialogResult.OK}, Sub() Ui.Raise(extern.cmdPrint, "OnClick"), exact:=True)
            Assert.Equal(1, printed())
            ' The documents column must be visible again after the grid was printed.
            Assert.True(extern.dgExtern.Columns("colDokumente").Visible)
        Finally
            PlugInManager.AppDataPath = appData
            Threading.Thread.CurrentThread.CurrentCulture = culture
            IO.Directory.Delete(pages, True)
        End Try
    End Sub
End Class
