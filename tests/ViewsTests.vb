' V1, V2, V3, V6: the views of a logbook line (officers sheet, plans, drills, external inspections) as the logbook
' creates them for the line's type, and the training records dialog the officers sheet opens.
Imports TORTERIO.PlugInLib

Public Class ViewsTests

    Private Shared ReadOnly Jahr As String = CStr(Now.Year)

    ''' <summary>Property 100001 with its entry "000" (made as the plug-in makes one) and the main list shown.</summary>
    Private Shared Function Ds() As TORTERIODataSource
        Db.Fresh()
        Db.AddProperty("100001")
        Db.Exec(Dblayer.GetSQLBrandschutzeintrag(Nothing, "100001", "000"))
        Ui.ShowMain()
        Return XMLProject.ActiveProject.DefaultDataSource
    End Function

    ''' <summary>The view shown in a window, as the logbook shows it in its lower panel.</summary>
    Private Shared Function Shown(Of T As Control)(view As T) As T
        Dim f As New Form With {.Size = New Size(1300, 800)}
        view.Dock = DockStyle.Fill
        f.Controls.Add(view)
        f.Show()
        Application.DoEvents()
        Return view
    End Function

    ''' <summary>A click on a grid cell as the grid reports it (CellClick, then CellContentClick).</summary>
    Private Shared Sub ClickCell(dgv As DataGridView, column As String, row As Integer)
        Dim args As New DataGridViewCellEventArgs(dgv.Columns(column).Index, row)
        For Each raise In {"OnCellClick", "OnCellContentClick"}
            GetType(DataGridView).GetMethod(raise, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dgv, {args})
        Next
    End Sub

    ''' <summary>The values of one column of a grid's bound rows (the new-row line left out).</summary>
    Private Shared Function Column(dgv As DataGridView, name As String) As List(Of String)
        Return dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)(name).ToString()).ToList()
    End Function

    ''' <summary>Persons, the officers of object 001, the logbook's "ie" line (with the page it shows) and a fire section.</summary>
    Private Shared Function OfficersSheet(ds As TORTERIODataSource) As ucBrowser
        Db.Exec("insert into t_fms_person (pnr, ident, fnam, vnam) values ('0000101', 'HUB', 'Huber', 'Anna'), ('0000102', '', 'Maier', 'Karl'), ('0000103', '', 'Berger', 'Eva'), ('0000104', 'WOL', 'Wolf', 'Peter')")
        Db.Exec("update t_objekt set brand_beauf = '0000101;', brand_vertret = '0000102;'")
        Db.Exec("update t_brandschutz set bs_bswart = '0000103;', perserinnerung = '0000104;0000102;', bs_ordnung = true")
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, link, sortierung) values ('100001', @p0, 1, '1', 'ie', 'Brandschutzbeauftragter', 'https://intranet/brandschutz/bsb.html', 1)", Jahr)
        Db.Exec("insert into t_brandschutzbuch_brandabschnitt (rkvid, brandabschnitt, pnrs) values ('100001', 'BA 2 Lager', '0000104;'), ('100001', 'BA 1 Büro', '0000101;0000104;')")
        Return Shown(New ucBrowser(ds, 1, "100001", "000", PlugInManager.Instance, "0"))
    End Function

    <Fact>
    Public Sub OfficersSheetShowsAndSavesPersonsAndFlags()
        Dim uc = OfficersSheet(Ds())

        Assert.Equal("HUB", uc.tbBSB.Text)
        Assert.Equal("Maier Karl", uc.tbBSBStv.Text)
        Assert.Equal("Berger Eva", uc.tbBSBWart.Text)
        Assert.Equal("WOL;Maier Karl", uc.tbPersErinnerung.Text)
        Assert.True(uc.chkOrdnung.Checked)
        Assert.Equal({"BA 1 Büro", "BA 2 Lager"}, Column(uc.dgAbschnitte, "brandabschnitt"))
        Assert.Equal("HUB;WOL", Column(uc.dgAbschnitte, "Idents")(0))
        Assert.Equal("https://intranet/brandschutz/bsb.html", uc.SplitContainer1.Panel2.Controls.OfType(Of CefSharpBrowserControls.CefSharpBrowserWinForms).Single().Address)

        uc.tbBSBStv.Tag = "0000103;"
        uc.chkOrdnung.Checked = False
        uc.chkPlan.Checked = True
        Ui.Answering({DialogResult.OK}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal("0000103;", Db.Value("select brand_vertret from t_objekt where objid = '001'"))
        Assert.Equal({False, True}, {Db.Value("select bs_ordnung from t_brandschutz"), Db.Value("select bs_plan_aktuell from t_brandschutz")})

        Ui.Answering({DialogResult.Yes}, Sub() ClickCell(uc.dgAbschnitte, "colDelete", 1))
        Assert.Equal({"BA 1 Büro"}, Column(uc.dgAbschnitte, "brandabschnitt"))
    End Sub

    <Fact>
    Public Sub TrainingRecordsOfARoleAreAddedMarkedCurrentSavedAndDeleted()
        Dim ds = ViewsTests.Ds()
        OfficersSheet(ds)
        Db.Exec("insert into t_brandschutz_schulung (brs_autoid, pnr, schulungsname, objecttype, schulungsdt) values (1, '0000101', 'Grundkurs', '1', '2021-05-05'), (1, '0000102', 'Stellvertreterkurs', '2', '2020-01-01')")
        Dim f As New BrsPersonAnzeige(ds, PlugInManager.Instance, 1, ModeEnum.Bsb, "0000101;0000104;", "100001", "000", EnumVonModul.ucBrowser)
        f.Show()
        Application.DoEvents()
        Assert.Equal({"Grundkurs"}, Column(f.dgBrandSchulung, "schulungsname"))

        f.cbPerName.SelectedValue = "0000104"
        f.tbSchulungsname.Text = "Aufbaukurs"
        f.cmdAdd.PerformClick()
        Assert.Equal({"Huber Anna", "Wolf Peter"}, Column(f.dgBrandSchulung, "pername"))

        f.dgBrandSchulung.Focus()
        ClickCell(f.dgBrandSchulung, "colAktuellSetzen", 0)
        Assert.True(f.cmdSave.Enabled)
        f.cmdSave.Focus()
        Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
        Assert.Equal(Now.Date, CDate(Db.Value("select schulungsdt from t_brandschutz_schulung where schulungsname = 'Grundkurs'")).Date)

        Ui.Answering({DialogResult.Yes}, Sub() ClickCell(f.dgBrandSchulung, "colDelete", 1))
        Assert.Equal({"Grundkurs"}, Column(f.dgBrandSchulung, "schulungsname"))
        Assert.Equal(2L, Db.Value("select count(*) from t_brandschutz_schulung"))
    End Sub

    <Fact>
    Public Sub PlansComeFromThePlanFolderAndFiledDocuments()
        Dim ds = ViewsTests.Ds()
        Dim tree = IO.Path.Combine(IO.Path.GetTempPath(), "themenberichte_" & Guid.NewGuid().ToString("N"))
        For Each plan In {"100001 Hauptwerk/BRANDSCHUTZPLAENE/100001 EG.pdf", "100001 Hauptwerk/BRANDSCHUTZPLAENE/100001 Lage.dwf", "100002 Lager/BRANDSCHUTZPLAENE/100002 EG.pdf"}
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(tree, plan)))
            IO.File.WriteAllText(IO.Path.Combine(tree, plan), "Plan")
        Next
        Db.Exec("insert into ixdoc (id, name, path, label, ext) values (7, 'Fluchtwegplan', '/tmp', 'fluchtweg', 'pdf')")
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id, bezeichnung) values (7, 701, 440, '100001', 'Fluchtwegplan')")
        Try
            PlugInManager.ThemeReportFilesPath = tree
            Dim uc = Shown(New ucPlan(PlugInManager.Instance, "100001", Jahr, ds))
            Assert.Equal({"100001 EG", "100001 Lage", "Fluchtwegplan"}, uc.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

            uc.ListView1.Items(1).Selected = True
            GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(uc.ListView1, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)})
            Assert.Equal(IO.Path.Combine(tree, "100001 Hauptwerk/BRANDSCHUTZPLAENE/100001 Lage.dwf"), PlugInManager.Instance.OpenedDrawing)

            PlugInManager.ThemeReportFilesPath = ""
            uc = Shown(New ucPlan(PlugInManager.Instance, "100001", Jahr, ds))
            Assert.Equal({"Fluchtwegplan"}, uc.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Finally
            PlugInManager.ThemeReportFilesPath = ""
            IO.Directory.Delete(tree, True)
        End Try
    End Sub

    Private Shared Function NewDrill(ds As TORTERIODataSource, text As String, performed As Date) As ucUebung
        Dim uc = Shown(New ucUebung(ds, 1, Jahr, PlugInManager.Instance, "100001"))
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

        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal({"Alarmübung Ost"}, Column(uc.dguebung, "beschreibung"))
        Assert.Equal("Alarmübung" & vbNewLine, Column(uc.dguebung, "art")(0))
        Assert.Equal("Anzahl: 1", uc.lbAnzahl.Text)
        Assert.Equal("1h 30min", Column(uc.dguebung, "dauer")(0))

        Ui.Answering({DialogResult.Yes}, Sub() ClickCell(uc.dguebung, "colInaktiv", 0))
        Assert.Empty(Column(uc.dguebung, "beschreibung"))
        uc.chkInaktiv.Checked = True
        Assert.Equal({"Alarmübung Ost"}, Column(uc.dguebung, "beschreibung"))

        Ui.Answering({DialogResult.Yes}, Sub() ClickCell(uc.dguebung, "colDelete", 0))
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_uebung"))
    End Sub

    <Fact>
    Public Sub DrillMoreThanAMonthBackNeedsThePolicy()
        Dim ds = ViewsTests.Ds()
        Dim uc = NewDrill(ds, "Räumung", Now.AddMonths(-2))
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())
        Assert.Equal({"Räumung"}, Column(uc.dguebung, "beschreibung"))

        Db.Exec("delete from t_security_policy where objectname = 'BrandschutzBuch2MonateZurueck'")
        Ui.ShowMain()
        uc = NewDrill(ds, "Unterweisung", Now.AddDays(-25))
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())
        uc = NewDrill(ds, "Alarm", Now.AddMonths(-1).AddDays(-1))
        Dim seen = Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal(2, seen.Count)
        Assert.Equal({"Räumung", "Unterweisung"}, Column(uc.dguebung, "beschreibung"))
    End Sub

End Class
