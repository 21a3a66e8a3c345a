' The logbook of a property/object and year (ucBrandschutzbuch), its template, norms, groups and the
' supervisor's sign-off.

Public Class LogbookTests

    ''' <summary>A cell typed in by the user, who then leaves the row (the grid commits it to the bound table).</summary>
    Private Shared Sub Type(dg As DataGridView, row As Integer, column As String, value As Object)
        ' Setting the cell value alone leaves the change in the grid's pending edit. The
        ' EndCurrentEdit call below pushes it into the bound table, so a later save or a check on
        ' that table sees the typed value.
        dg.Rows(row).Cells(column).Value = value
        ' The grid's own form supplies the BindingContext. The DataSource is the key because that
        ' is the object the grid is bound through.
        dg.FindForm().BindingContext(dg.DataSource).EndCurrentEdit()
    End Sub

    ''' <summary>
    ''' Template lines have rkv_id 'DRARALIO_DEF' and no year. Their sortierung of 100 and 200, with
    ''' 300 for the link line in Setup, fixes the order the tests expect: Pläne, Eigenkontrollen,
    ''' Begehung.
    ''' </summary>
    Private Shared Sub AddTemplate()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, brandnr, brandtyp, docanzahl, brandeintrag, link, sortierung) values " &
                "('DRARALIO_DEF', '1', 'doc', 3, 'Pläne', '', 100), ('DRARALIO_DEF', '2', 'eigen', 0, 'Eigenkontrollen', '', 200)")
    End Sub

    ''' <summary>FBSBAnlegen answered with one of its choices.</summary>
    Private Shared Function Choose(choice As Func(Of FBSBAnlegen, RadioButton)) As Action(Of Form)
        ' The radio button is checked before cmdWeiter is clicked, so the click acts on the chosen
        ' option. Each test picks the option through the choice function, for example radBSBNeu
        ' for a new logbook.
        Return Sub(f)
                   choice(CType(f, FBSBAnlegen)).Checked = True
                   CType(f, FBSBAnlegen).cmdWeiter.PerformClick()
               End Sub
    End Function

    ''' <summary>Property 100001 with its entry, the template (document, self-inspection and link lines).</summary>
    Private Shared Sub Setup()
        ' Fresh truncates with restart identity, so the first row inserted into each table gets
        ' autoid 1. The later inserts and queries rely on that.
        Db.Fresh()
        Db.AddProperty("100001")
        ' The logbook's entry is keyed to object '000', while AddProperty itself only creates
        ' object '001'.
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000')")
        AddTemplate()
        ' The third template line is a link line with its URL. It completes the three lines the
        ' new-logbook and copy tests expect in the grid.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, brandnr, brandtyp, docanzahl, brandeintrag, link, sortierung) values ('DRARALIO_DEF', '3', 'link', 0, 'Begehung', 'http://intra/begehung?a=1', 300)")
    End Sub

    ''' <summary>The quarters of this year's logbook of 100001 whose supervisor's sign-off process is open.</summary>
    Private Shared Function OpenQuarters() As List(Of String)
        ' eventsenderid has the form property;year;quarter. LIKE '100001;<year>;%' picks this
        ' year's processes, and right(…, 1) takes the quarter digit, so '100001;2026;3' gives '3'.
        ' A process with statusnum up to 30 counts as open, and order by 1 sorts the digits.
        Return Db.Rows("select right(eventsenderid, 1) from t_pm_evroot where bereich = 'Brandschutzbuch' and subbereich = 'VorgesetzterQuartal' and eventsenderid like @p0 and statusnum <= 30 order by 1", "100001;" & Now.Year & ";%")
    End Function

    ''' <summary>
    ''' These are held as strings because the year is bound and compared as text, like the literal
    ''' '2020' and '2026' in other inserts.
    ''' </summary>
    Private Shared ReadOnly ThisYear As String = Now.Year.ToString()
    Private Shared ReadOnly LastYear As String = (Now.Year - 1).ToString()

    ' ---------------------------------------------------------------------------------------------------------
    ' Opening the logbook, years, new / copy / delete
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub YearWithoutLogbookOffersANewOneMadeFromTheTemplate()
        ' Last year's logbook has number 41. The assertions below expect the new one for this year
        ' to take 42, the next number.
        Setup()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, sortierung) values ('100001', @p0, 41, '1', 'doc', 'Pläne', 100)", LastYear)

        Dim uc = Ui.OpenLogbook(Ui.ShowMain(), 0, Choose(Function(f) f.radBSBNeu))

        ' The new logbook takes its three lines from the template, in template order.
        Assert.Equal({"Pläne", "Eigenkontrollen", "Begehung"}, Ui.Column(uc.dgBrandbuch, "brandeintrag"))
        Assert.Equal({"42"}, Db.Rows("select distinct brandbuch from t_brandschutzbuch where rkv_id = '100001' and jahr = @p0", ThisYear))
        ' Creating the logbook opens a sign-off process for each of the four quarters.
        Assert.Equal({"1", "2", "3", "4"}, OpenQuarters)
        Assert.True(uc.cmdDelete.Visible)

        ' Changing the year reloads the grid. Last year's logbook shows its single line.
        uc.cbjahr.SelectedValue = LastYear
        Assert.Equal({"Pläne"}, Ui.Column(uc.dgBrandbuch, "brandeintrag"))
        ' Next year has no logbook, so the grid is empty, the add button is shown and delete is
        ' hidden.
        uc.cbjahr.SelectedValue = (Now.Year + 1).ToString()
        Assert.Empty(Ui.Column(uc.dgBrandbuch, "brandeintrag"))
        Assert.True(uc.cmdAddBrandbuch.Visible)
        Assert.False(uc.cmdDelete.Visible)
    End Sub

    ''' <summary>Last year's logbook 7 of 100001: self-inspection 1 (March, June, one person) with an open and a fixed defect.</summary>
    Private Shared Sub AddLastYearsLogbook()
        ' This is logbook 7 of last year. Its self-inspection line has defid 2, the template's
        ' second line.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, sortierung, defid) values ('100001', @p0, 7, '2', 'eigen', 'Eigenkontrollen', 200, 2)", LastYear)
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (autoid, norm) values (1, 'TRVB')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (autoid, obergruppenname, normrefid, sortierung) values (1, 'Fluchtwege', 1, 1)")
        ' After the truncate this row gets autoid 1. The date, person and defect rows below refer
        ' to it as eigenkontrolleid or zuid 1.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, brandbuchid, jahr, obergrpid, inhalt, zielsetzung, hinweis, sortierung, kontrollejahr) values ('100001', 7, @p0, 1, 'Türen frei', '', '', 1, 2)", LastYear)
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('BrandschutzBuch', 'Brandschutzbuch', 'Eigenkontrolle-März', 1, '100001'), ('BrandschutzBuch', 'Brandschutzbuch', 'Eigenkontrolle-Juni', 1, '100001')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleperson (rkvid, jahr, eigenkontrolleid, pnr) values ('100001', @p0, 1, '0000001')", LastYear)
        ' Two defects are recorded: 'Keil' is still open (behoben false) and 'Schild' is fixed.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollemangel (eigenkontrolleid, jahr, bemerkung, ismangel, behoben) values (1, @p0, 'Keil', true, false), (1, @p0, 'Schild', true, true)", LastYear)
    End Sub

    <Fact>
    Public Sub CopyOfLastYearTakesInspectionsMonthsPersonAndOpenDefectsUnderANewNumber()
        Setup()
        AddLastYearsLogbook()
        ' The lambda captures the years the copy dialog proposes, as "from-to", so they can be
        ' checked after the dialog has closed.
        Dim years As String = ""
        Dim copy As Action(Of Form) = Sub(f)
                                          Dim k = CType(f, FBrandschutzbuchKopieren)
                                          years = k.cbVon.Text & "-" & k.cbBis.Text
                                          ' Ticking open defects is what lets 'Keil' come along in
                                          ' the assertion further down.
                                          k.chkOffeneMaengel.Checked = True
                                          k.cmdCopy.PerformClick()
                                      End Sub

        Dim uc = Ui.OpenLogbook(Ui.ShowMain(), 0, Choose(Function(f) f.radBSBCopy), copy, DialogResult.OK)

        ' The copy goes from last year into this year.
        Assert.Equal(LastYear & "-" & ThisYear, years)
        Assert.Equal({"Pläne", "Eigenkontrollen", "Begehung"}, Ui.Column(uc.dgBrandbuch, "brandeintrag"))
        ' The copy gets number 8, one above the 7 it was copied from.
        Assert.Equal({"8"}, Db.Rows("select distinct brandbuch from t_brandschutzbuch where jahr = @p0", ThisYear))
        ' The self-inspection moves to logbook 8 and keeps its kontrollejahr of 2.
        Assert.Equal({"8|Türen frei|2"}, Db.Rows("select brandbuchid, inhalt, kontrollejahr from t_brandschutzbuch_eigenkontrolle where jahr = @p0", ThisYear))
        ' The copied inspection's new autoid is the key its copied dates, person and defects must
        ' carry.
        Dim newId As Integer = CInt(Db.Value("select autoid from t_brandschutzbuch_eigenkontrolle where jahr = @p0", ThisYear))
        ' order by 1 sorts alphabetically, so Juni comes before März.
        Assert.Equal({"Eigenkontrolle-Juni", "Eigenkontrolle-März"}, Db.Rows("select terkategorie from t_fm_termine where tername = 'Brandschutzbuch' and zuid = @p0 order by 1", newId))
        Assert.Equal({"0000001"}, Db.Rows("select pnr from t_brandschutzbuch_eigenkontrolleperson where eigenkontrolleid = @p0", newId))
        ' Only the open defect 'Keil' is copied, and it is given this year. The fixed 'Schild'
        ' stays behind.
        Assert.Equal({"Keil|" & ThisYear}, Db.Rows("select bemerkung, jahr from t_brandschutzbuch_eigenkontrollemangel where eigenkontrolleid = @p0", newId))
    End Sub

    <Fact>
    Public Sub CopyToAnotherPropertyPickedInTheListLeavesDefectsBehind()
        Setup()
        AddLastYearsLogbook()
        ' 100002 is the target property. It has no logbook of its own.
        Db.AddProperty("100002", "Lager")
        Dim uc = Ui.OpenLogbook(Ui.ShowMain(), 0, Choose(Function(f) f.radWeiter))
        ' radWeiter opens the property without creating a logbook for this year, so the add button
        ' is shown.
        Assert.True(uc.cmdAddBrandbuch.Visible)
        ' The copy source is the logbook of the selected year, which is 7 of last year.
        uc.cbjahr.SelectedValue = LastYear
        Dim pick As Action(Of Form) = Sub(f)
                                          Dim grid = Ui.All(Of DataGridView)(f).Single()
                                          ' The pick dialog's row is found by a key that starts
                                          ' with 100002, and its colAuswahl cell is ticked before
                                          ' OK.
                                          Ui.ClickCell(grid, "colAuswahl", Ui.Column(grid, "rkvid").FindIndex(Function(r) r.StartsWith("100002")))
                                          Ui.All(Of Button)(f).Single(Function(b) b.Text = "OK").PerformClick()
                                      End Sub
        Dim copy As Action(Of Form) = Sub(f)
                                          Dim k = CType(f, FBrandschutzbuchKopieren)
                                          ' chkLiegenschaft switches the target to another
                                          ' property, and cmdLiegAuswahl opens the pick dialog
                                          ' handled by pick. chkOffeneMaengel is not touched here.
                                          k.chkLiegenschaft.Checked = True
                                          k.cmdLiegAuswahl.PerformClick()
                                          k.cmdCopy.PerformClick()
                                      End Sub

        Ui.Answering({copy, pick, DialogResult.OK}, Sub() uc.cmdCopy.PerformClick(), exact:=True)

        ' The target gets logbook 8 with three rows, although last year's logbook 7 held a single
        ' row.
        Assert.Equal({"100002|8|3"}, Db.Rows("select rkv_id, brandbuch, count(*) from t_brandschutzbuch where jahr = @p0 group by rkv_id, brandbuch", ThisYear))
        ' The copied inspection and its person both carry the target key 100002, not the source's
        ' 100001.
        Assert.Equal({"100002|Türen frei|0000001|100002"}, Db.Rows("select e.rkv_id, e.inhalt, p.pnr, p.rkvid from t_brandschutzbuch_eigenkontrolle e join t_brandschutzbuch_eigenkontrolleperson p on p.eigenkontrolleid = e.autoid where e.jahr = @p0", ThisYear))
        ' Both copied dates, März and Juni, are repointed to the target property.
        Assert.Equal({"100002", "100002"}, Db.Rows("select t.zuidtext from t_fm_termine t join t_brandschutzbuch_eigenkontrolle e on e.autoid = t.zuid where t.tername = 'Brandschutzbuch' and e.jahr = @p0", ThisYear))
        ' No defects arrive with this copy.
        Assert.Empty(Db.Rows("select * from t_brandschutzbuch_eigenkontrollemangel where jahr = @p0", ThisYear))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheYearsLogbookWithWhatItHolds()
        Setup()
        AddLastYearsLogbook()
        ' A logbook for this year is created first, so cmdDelete is visible and there is something
        ' to delete.
        Dim uc = Ui.OpenLogbook(Ui.ShowMain(), 0, Choose(Function(f) f.radBSBNeu))
        ' This year's inspection gets the explicit autoid 20. Last year's inspection keeps autoid
        ' 1.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, rkv_id, jahr, obergrpid, inhalt) values (20, '100001', @p0, 1, 'Löscher')", ThisYear)
        ' Each year gets one date row, so the test can show that only the row for 20 is removed.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolledatum (eigenkontrolleid, monat) values (20, 'Jänner'), (1, 'Jänner')")
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('BrandschutzBuch', 'Brandschutzbuch', 'Eigenkontrolle-Mai', 20, '100001')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleperson (rkvid, jahr, eigenkontrolleid, pnr) values ('100001', @p0, 20, '0000001')", ThisYear)
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollemangel (eigenkontrolleid, jahr, ismangel) values (20, @p0, true)", ThisYear)
        ' Tour 30 belongs to this year and tour 31 to last year.
        Db.Exec("insert into t_brandschutzbuch_rundgang (autoid, rkv_id, jahr) values (30, '100001', @p0), (31, '100001', @p1)", ThisYear, LastYear)
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang) values (30), (31)")
        ' This carry-over links last year's tour 31 to this year's tour 30. It disappears with
        ' tour 30.
        Db.Exec("insert into t_brandschutzbuch_rundgangmangeluebernahme (vonrundgangid, nachrundgangid, mangelid) values (31, 30, 2)")
        Db.Exec("insert into t_brandschutzbuch_brandabschnitt (rkvid, brandabschnitt) values ('100001', 'BA 1')")

        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() uc.cmdDelete.PerformClick(), exact:=True)

        Assert.Empty(Ui.Column(uc.dgBrandbuch, "brandeintrag"))
        ' Each of the three year-bearing tables keeps only last year's rows for 100001.
        For Each t In {"t_brandschutzbuch", "t_brandschutzbuch_eigenkontrolle", "t_brandschutzbuch_rundgang"}
            Assert.Equal({"100001|" & LastYear}, Db.Rows("select distinct rkv_id, jahr from " & t & " where jahr is not null"))
        Next
        ' Only the rows tied to last year's inspection 1 remain in the date, appointment and
        ' defect tables.
        Assert.Equal({"1"}, Db.Rows("select eigenkontrolleid from t_brandschutzbuch_eigenkontrolledatum"))
        Assert.Equal({"1", "1"}, Db.Rows("select zuid from t_fm_termine"))
        Assert.Equal({"1", "1"}, Db.Rows("select eigenkontrolleid from t_brandschutzbuch_eigenkontrollemangel"))
        Assert.Equal({LastYear}, Db.Rows("select jahr from t_brandschutzbuch_eigenkontrolleperson"))
        Assert.Equal({"31"}, Db.Rows("select refidrundgang from t_brandschutzbuch_rundgangmangel"))
        Assert.Empty(Db.Rows("select * from t_brandschutzbuch_rundgangmangeluebernahme"))
        Assert.Equal({"BA 1"}, Db.Rows("select brandabschnitt from t_brandschutzbuch_brandabschnitt")) ' last year's logbook still has it
        ' Deleting the logbook leaves no open sign-off process for this year.
        Assert.Empty(OpenQuarters)
    End Sub

    ' ---------------------------------------------------------------------------------------------------------
    ' The template editor and pushing an entry into the logbooks
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub TemplateEditorAddsChangesAndDeletesEntries()
        ' The template editor is opened directly on the data source, without the main view.
        Dim ds = Db.Fresh()
        Dim f As New FDefEdit(ds, Nothing)
        f.Show()

        ' Each added entry is confirmed with one OK. The second entry, Löschanlagen, ends up with
        ' sortierung 200.
        For Each entry In {"Pläne", "Löschanlagen"}
            f.tbBrandeintrag.Text = entry
            Ui.Answering({DialogResult.OK}, Sub() f.cmdAdd.PerformClick(), exact:=True)
        Next
        ' Row 1 is Löschanlagen. It gets brandnr 3 and a document count of 2.
        Type(f.dgDefinitionen, 1, "colBrandNr", "3")
        Type(f.dgDefinitionen, 1, "colDokAnzahl", 2)
        ' The grid edits enable saving.
        Assert.True(f.cmdSave.Enabled)
        Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick(), exact:=True)
        ' Deleting row 0, Pläne, asks for a Yes first.
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(f.dgDefinitionen, "colDelete", 0), exact:=True)

        ' Only the edited Löschanlagen line remains, with the values typed into the grid.
        Assert.Equal({"DRARALIO_DEF|3|Löschanlagen|2|200"}, Db.Rows("select rkv_id, brandnr, brandeintrag, docanzahl, sortierung from t_brandschutzbuch"))
        Dim docs = Ui.Dialog(Of TORTERIO.BLL.DRARALIO.FDoc)(Sub() Ui.ClickCell(f.dgDefinitionen, "colDokument", 0))
        ' The document dialog's title ends with the remaining template row's autoid.
        Assert.Equal("Dokumente - Brandschutzbuchdef-" & Db.Value("select autoid from t_brandschutzbuch").ToString(), docs.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub TemplateEntryIsPushedIntoAllLogbooksOrOnePropertyAndYear()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager")
        AddTemplate()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, sortierung, defid) values " &
                "('100001', @p0, 1, '1', 'doc', 'Alt', 100, 1), ('100002', @p0, 2, '1', 'doc', 'Alt', 100, 1), ('100002', '2020', 3, '1', 'doc', 'Alt', 100, 1)", ThisYear)
        ' autoid 1 is the template's Pläne line, the first row inserted after the truncate. It is
        ' changed so the push has new values to carry.
        Db.Exec("update t_brandschutzbuch set brandeintrag = 'Pläne neu', docanzahl = 5 where autoid = 1")
        Dim f As New FDefEdit(ds, Nothing)
        f.Show()
        Dim push = Function(all As Boolean) As Action(Of Form)
                       Return Sub(a)
                                  Dim abg = CType(a, fDefAbgleich)
                                  ' RadioButton1 pushes into every logbook. RadioButton2 pushes
                                  ' into the property chosen in cbLieg only.
                                  abg.RadioButton1.Checked = all
                                  abg.RadioButton2.Checked = Not all
                                  abg.cbLieg.SelectedValue = "100002"
                                  abg.cmdSave.PerformClick()
                                  abg.Close()
                              End Sub
                   End Function

        ' Pushing template row 0 to one property changes only 100002's current logbook 2. Logbook
        ' 1 and the 2020 logbook 3 keep 'Alt' and an empty document count.
        Ui.Answering({push(False), DialogResult.OK}, Sub() Ui.ClickCell(f.dgDefinitionen, "colImg", 0), exact:=True)
        Assert.Equal({"100001|Alt|", "100002|Pläne neu|5", "100002|Alt|"}, Db.Rows("select rkv_id, brandeintrag, docanzahl from t_brandschutzbuch where brandnr = '1' and rkv_id <> 'DRARALIO_DEF' order by brandbuch"))

        ' Pushing row 1, Eigenkontrollen with brandnr 2, to all adds it to each of the three
        ' logbooks, including 2020.
        Ui.Answering({push(True), DialogResult.OK}, Sub() Ui.ClickCell(f.dgDefinitionen, "colImg", 1), exact:=True)
        Assert.Equal({"100001|1", "100002|2", "100002|3"}, Db.Rows("select rkv_id, brandbuch from t_brandschutzbuch where brandnr = '2' and rkv_id <> 'DRARALIO_DEF' order by brandbuch"))
        f.Close()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------
    ' Norms and self-inspection groups
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub NormsAndGroupsAreAddedChangedAndDeleted()
        Dim ds = Db.Fresh()
        ' The group editor opens the norm editor through cmdOgrpAdd. The addNorms handler creates
        ' both norms there and closes it.
        Dim f As New FOgrpEdit(ds)
        f.Show()
        Dim addNorms As Action(Of Form) = Sub(n)
                                              Dim norms = CType(n, FNormEdit)
                                              For Each name In {"TRVB", "ÖNORM F"}
                                                  norms.tbNorm.Text = name
                                                  norms.cmdAdd.PerformClick()
                                              Next
                                              norms.Close()
                                          End Sub
        Ui.Answering({addNorms}, Sub() f.cmdOgrpAdd.PerformClick(), exact:=True)
        ' The norm combo is bound to the norm's autoid, which is read back after the insert.
        f.cbNorm.SelectedValue = CInt(Db.Value("select autoid from t_brandschutzbuch_eigenkontrollenormen where norm = 'TRVB'"))

        ' Both groups are added under the selected norm TRVB.
        For Each name In {"Fluchtwege", "Löscher"}
            f.tbKurz.Text = name
            f.cmdAdd.PerformClick()
        Next
        ' The grid's order of the two groups is not assumed. The index i is looked up, and 1 - i
        ' below is the other row: if i is 0, row 1 is deleted.
        Dim i As Integer = Ui.Column(f.dgObergruppen, "obergruppenname").IndexOf("Fluchtwege")
        Type(f.dgObergruppen, i, "colSortierung", 5)
        Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick(), exact:=True)
        ' Deleting Löscher takes a Yes and then an OK.
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(f.dgObergruppen, "colDelete", 1 - i), exact:=True)

        Assert.Equal({"TRVB|Fluchtwege|5"}, Db.Rows("select n.norm, g.obergruppenname, g.sortierung from t_brandschutzbuch_eigenkontrolleobergruppen g join t_brandschutzbuch_eigenkontrollenormen n on n.autoid = g.normrefid"))
        ' count(*) returns a bigint, hence the Long literal. Both norms stay, since only a group
        ' was deleted.
        Assert.Equal(2L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrollenormen"))
        f.Close()
    End Sub

    <Fact>
    Public Sub NormOrGroupStillInUseIsNotDeleted()
        Dim ds = Db.Fresh()
        ' Norm 'Alt' has no group. TRVB is used by group 1.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (autoid, norm) values (1, 'TRVB'), (2, 'Alt')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (autoid, obergruppenname, normrefid, sortierung) values (1, 'Fluchtwege', 1, 1)")
        ' This inspection uses group 1, which keeps that group from being deleted.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, obergrpid, inhalt) values ('100001', '2026', 1, 'Türen frei')")
        Dim groups As New FOgrpEdit(ds)
        groups.Show()
        groups.cbNorm.SelectedValue = 1
        Dim norms As New FNormEdit(ds)
        norms.Show()

        ' The test expects four dialogs across the two refused deletes, two for each.
        Dim refused = Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(groups.dgObergruppen, "colDelete", 0))
        ' The assertions below show that row 1 of the norm grid is TRVB, which group 1 still uses.
        refused.AddRange(Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(norms.dgNorm, "colDelete", 1)))
        ' Row 0 is 'Alt'. Nothing refers to it, so it is deleted.
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(norms.dgNorm, "colDelete", 0))

        Assert.Equal(4, refused.Count)
        Assert.Equal({"TRVB"}, Db.Rows("select norm from t_brandschutzbuch_eigenkontrollenormen"))
        ' The group survives because an inspection still refers to it.
        Assert.Equal(1L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrolleobergruppen"))
        groups.Close()
        norms.Close()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------
    ' The supervisor's quarterly sign-off
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub SupervisorSignsAQuarterNotesARemarkAndDeletesASignOff()
        Setup()
        Dim uc = Ui.OpenLogbook(Ui.ShowMain(), 0, Choose(Function(f) f.radBSBNeu))
        Dim offered As New List(Of String)
        ' Quarters 2 and 3 are signed first. The quarter combo then offers only the unsigned ones,
        ' which are recorded in offered.
        Dim sign As Action(Of Form) = Sub(f)
                                          Dim v = CType(f, FVorgesetzter)
                                          For Each q In {"2", "3"}
                                              v.cmbQuartal.SelectedValue = q
                                              v.cmdQuittieren.PerformClick()
                                          Next
                                          offered.AddRange(CType(v.cmbQuartal.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("Quartal").ToString()))
                                          ' The remark goes on row 0, quarter 2. Row 1, quarter
                                          ' 3's sign-off, is deleted after the save.
                                          Type(v.dgStammdaten, 0, "colAnmerkung", "geprüft")
                                          v.cmdSave.PerformClick()
                                          Ui.ClickCell(v.dgStammdaten, "colDelete", 1)
                                          v.Close()
                                      End Sub

        ' The dialogs answered in order are the sign form, two OKs for the sign-offs, one for the
        ' save, then Yes and OK for the delete.
        Ui.Answering({sign, DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.Yes, DialogResult.OK}, Sub() uc.cmdVorgesetzter.PerformClick(), exact:=True)

        Assert.Equal({"Quartal 1", "Quartal 4"}, offered)
        ' Only quarter 2 is still signed. The remark is stored, and cruid 1 joins to the seed
        ' user, shown by name.
        Assert.Equal({"Quartal 2|geprüft|1|Administrator"}, Db.Rows("select v.quartal, v.anmerkung, v.unterscheidung, u.name from t_brandschutzbuch_eigenkontrollevorgesetzter v join ixuser u on u.id = v.cruid"))
        Assert.Equal("Quittierte Quartale (Vorgesetzter): Quartal 2", uc.lbVorgesetzter.Text)
        ' Quarter 2's process is closed. Quarter 3 is open again after its sign-off was deleted.
        Assert.Equal({"1", "3", "4"}, OpenQuarters)
    End Sub

    ' ---------------------------------------------------------------------------------------------------------
    ' Responsible persons, documents of a line
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub DocumentLineListsTheDocumentsOfItsKeyAndYear()
        Setup()
        ' The template lines are copied into logbook 1 of 100001 for this year. The first line is
        ' Pläne, the document line.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, docanzahl, brandeintrag, link, sortierung) select '100001', @p0, 1, brandnr, brandtyp, docanzahl, brandeintrag, link, sortierung from t_brandschutzbuch", ThisYear)
        ' The document key '100001-Buch-1' combines the property, 'Buch' and the logbook number 1.
        Db.Exec("insert into ixdoc (id, name, ext, rkvid) values (5, 'Fluchtplan', 'pdf', '100001-Buch-1'), (6, 'Alt', 'pdf', '100001-Buch-1')")
        ' Document 6 has a laufzeitbis in the past. The count and the list below leave it out.
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id, laufzeitbis) values (5, 701, 120, '100001-Buch-1', null), (6, 701, 120, '100001-Buch-1', '2001-12-31')")
        Dim uc = Ui.OpenLogbook(Ui.ShowMain(), 0)
        ' The line counts one document, Fluchtplan.
        Assert.Equal("1", uc.dgBrandbuch.Rows(0).DataBoundItem("cntDokumente").ToString())
        Dim shown As String = ""
        Ui.Dialog(Of TORTERIO.BLL.DRARALIO.FDoc)(Sub() Ui.ClickCell(uc.dgBrandbuch, "colDokument", 0), Sub(f) shown = f.Text & ": " & String.Join(",", Ui.Column(Ui.All(Of DataGridView)(f).Single(), "name")))
        Assert.Equal("Dokumente - 100001-Buch-1: Fluchtplan", shown)
    End Sub

    <Fact>
    Public Sub ResponsiblePersonsAreKeptInTheirLookup()
        Setup()
        Dim uc = Ui.OpenLogbook(Ui.ShowMain(), 0, Choose(Function(f) f.radBSBNeu))
        ' The new person is stored in t_fm_lookup, not in a table of the logbook.
        Ui.Answering({Ui.AddLookupValue("Haustechnik")}, Sub() uc.cmnuVerantwortlicher.PerformClick(), exact:=True)

        ' The lookup is filed under Brandschutz / Rundgangmangel with the name
        ' Behebungsverantwortlicher.
        Assert.Equal({"Brandschutz|Rundgangmangel|Behebungsverantwortlicher|Haustechnik"}, Db.Rows("select bereich, subbereich, name, value_str from t_fm_lookup"))
    End Sub

End Class
