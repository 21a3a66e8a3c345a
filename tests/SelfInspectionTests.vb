' Self-inspections of a logbook (grid, months, persons, protocol, definitions, hours), the
' templates for ticked objects, the deep link from the session and the global search.
Imports TORTERIO.PlugInLib

''' <summary>
''' Exercises the self-inspection screens of a fire-protection logbook against a freshly reset
''' database. Each test seeds rows through Db, opens the main window with Ui.ShowMain, then drives a
''' view or form through clicks and scripted dialog answers. It then checks grid columns or stored
''' rows. The shared helpers build one logbook with two items and their due months in the date
''' store. Assertions assume the seeded items get autoid 1 and 2 after Db.Fresh and that later
''' inserts get 3 and 4. Tests that depend on process-wide registrations (search provider, session
''' event) clear them before opening the main window.
''' </summary>
Public Class SelfInspectionTests

    ''' <summary>A logbook (brandbuch 1) of property 100001 for the year with the self-inspections Feuerlöscher (1) and Notausgänge (2).</summary>
    Private Shared Sub AddSelfInspections(jahr As String)
        ' The property id, object id "000" and logbook number 1 seeded here are the values that
        ' ShowSelfInspections and the forms below are opened with.
        Db.AddProperty("100001")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000')")
        ' Logbook number 1 of the given year; the items below point at it through brandbuchid 1.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, sortierung) values ('100001', @p0, 1, '1', 'eigen', 'Eigenkontrollen', 1)", jahr)
        ' The norm row gets id 1, and the group refers to it through normrefid 1; the items refer
        ' to the group through obergrpid 1.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (norm) values ('TRVB O 120')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (obergruppenname, normrefid, sortierung) values ('Löschmittel', 1, 1)")
        ' Both items are inserted in one statement so they get autoid 1 (Feuerlöscher) and 2
        ' (Notausgänge), matching their sortierung and grid rows 0 and 1. kontrollejahr starts at
        ' 0; later tests see it set to the number of due months, for example 4 for a quarterly
        ' preset.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, brandbuchid, jahr, obergrpid, inhalt, zielsetzung, sortierung, kontrollejahr) values " &
                "('100001', 1, @p0, 1, 'Feuerlöscher', 'Griffbereit', 1, 0), ('100001', 1, @p0, 1, 'Notausgänge', 'Frei', 2, 0)", jahr)
    End Sub

    ''' <summary>A due month of a self-inspection, as the date store keeps it.</summary>
    Private Shared Sub AddDueMonth(eigenkontrolleId As Integer, monat As String)
        ' The month is encoded in terkategorie as "Eigenkontrolle-" plus the German month name,
        ' zuid is the item's autoid and zuidtext the property, which is how the grid and the
        ' searches find a due month.
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('BrandschutzBuch', 'Brandschutzbuch', @p0, @p1, '100001')", "Eigenkontrolle-" & monat, eigenkontrolleId)
    End Sub

    ''' <summary>The self-inspections view as the logbook creates it for its "eigen" line, in a window wide enough for all months.</summary>
    Private Shared Function ShowSelfInspections(ds As TORTERIODataSource, jahr As String) As ucEigenkontrolle
        ' The width of 3000 keeps every month column on screen so that Ui.ClickCell can reach any
        ' month.
        Return Ui.Shown(New ucEigenkontrolle(ds, 1, jahr, "100001", PlugInManager.Instance, "000"), 3000)
    End Function

    ''' <summary>Speichern as the user clicks it: leaving the grid commits the row being edited.</summary>
    Private Shared Sub Save(uc As ucEigenkontrolle)
        ' Committing first pushes a just-ticked cell into its DataRowView; without it the save
        ' button would write the row as it was before the last edit.
        uc.BindingContext(uc.dgEigenkontrolleEingabe.DataSource).EndCurrentEdit()
        uc.cmdSave.PerformClick()
    End Sub

    <Fact>
    Public Sub GridShowsDueAndDoneMonths()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        AddDueMonth(1, "Jänner")
        AddDueMonth(1, "Dezember")
        ' Item 1 has January ticked as done while January and December are due, so the grid must
        ' show both kinds of month.
        Db.Exec("update t_brandschutzbuch_eigenkontrolle set jan = true where autoid = 1")
        Ui.ShowMain()

        Dim uc = ShowSelfInspections(ds, "2026")

        ' Row 0 is item 1, because the grid follows sortierung.
        Dim row = CType(uc.dgEigenkontrolleEingabe.Rows(0).DataBoundItem, DataRowView)
        Assert.Equal({"Feuerlöscher", "Notausgänge"}, Ui.Column(uc.dgEigenkontrolleEingabe, "inhalt"))
        ' The Ber columns carry the tername of the matching date entry; February has no entry, so
        ' BerFeb stays DBNull.
        Assert.Equal("Brandschutzbuch", row("BerJan").ToString())
        Assert.Equal("Brandschutzbuch", row("BerDez").ToString())
        Assert.True(IsDBNull(row("BerFeb")))
        Assert.True(CBool(row("jan")))
    End Sub

    <Fact>
    Public Sub SearchWindowFindsOpenAndOverdueSelfInspections()
        Db.Fresh()
        ' The items belong to last year, so their January and February due months are always in
        ' the past and count as overdue.
        AddSelfInspections((Now.Year - 1).ToString)
        AddDueMonth(1, "Jänner")
        AddDueMonth(2, "Februar")
        Db.Exec("update t_brandschutzbuch_eigenkontrolle set jan = true where autoid = 1")
        ' Clearing the instance lets the provider register again for this main window.
        BrandschutzSearchProvider.Instance = Nothing ' registered once per process, as at a fresh start
        Ui.ShowMain()
        Dim search As New Start.SearchWindow()
        search.Show()
        ' Every input is blanked before one is filled, so each call searches by exactly one
        ' criterion and returns the Inhalt column of the result.
        Dim find = Function(name As String, value As String) As List(Of String)
                       For Each box In search.Inputs.Values
                           box.Text = ""
                       Next
                       search.Inputs.First(Function(e) e.Key.Name = name).Value.Text = value
                       search.RunSearch()
                       Return search.Result.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Inhalt").Value.ToString()).ToList()
                   End Function

        ' Item 2 has nothing ticked, so it is open; item 1 has its due January ticked, so it is
        ' not.
        Assert.Equal({"Notausgänge"}, find("offen", "Ja"))
        Assert.Equal({"Feuerlöscher"}, find("offen", "Nein"))
        Assert.Equal({"Notausgänge"}, find("Ueberfaellig", "Ja"))
        Assert.Equal({"Feuerlöscher", "Notausgänge"}, find("Objekttyp", "bü"))
        ' Moving item 2 to next year puts its due month in the future, so no item is overdue any
        ' more.
        Db.Exec("update t_brandschutzbuch_eigenkontrolle set jahr = @p0 where autoid = 2", (Now.Year + 1).ToString)
        Assert.Empty(find("Ueberfaellig", "Ja"))
        Assert.Equal({"Notausgänge"}, find("vonJahr", "$NACHJAHR$"))
    End Sub

    <Fact>
    Public Sub ClosedByListsTheTickedMonthsOfASelfInspection()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        ' Item 2 is marked done in May by user 1 and item 1 in June; only the rows of the clicked
        ' item may be listed.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolledatum (eigenkontrolleid, monat, chuid, chdat) values (2, 'Mai', 1, '2026-05-20 10:00'), (1, 'Juni', 1, now())")
        Ui.ShowMain()
        Dim uc = ShowSelfInspections(ds, "2026")

        ' Row 1 is item 2, so the dialog lists only its May entry.
        Dim f = Ui.Dialog(Of FAbgeschlossenVon)(Sub() Ui.ClickCell(uc.dgEigenkontrolleEingabe, "colZuweisungen", 1))

        Assert.Equal({"Mai"}, Ui.Column(f.dgAbgeschlossen, "monat"))
        ' The user id 1 stored in chuid is shown by its user name.
        Assert.Equal("Administrator", f.dgAbgeschlossen.Rows(0).Cells("colBenutzer").Value)
    End Sub

    <Fact>
    Public Sub HoursAreAddedListedAndDeleted()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        Db.Exec("insert into t_fms_person (pnr, ident) values ('0000002', 'Huber Anna')")
        ' The person number is stored with a trailing semicolon, the list format that the person
        ' picker below also uses.
        Db.Exec("update t_brandschutz set bs_bswart = '0000002;'")
        Ui.ShowMain()
        ' The form is opened with logbook 1, the year, the property and the object id seeded by
        ' AddSelfInspections.
        Dim f As New FStundenaufwand(ds, 1, "2026", "100001", "000")
        f.Show()

        f.cbBeauftragter.SelectedValue = "0000002"
        f.cbMonat.Text = "März"
        f.nudAufwand.Value = 2.5D
        f.btnAdd.PerformClick()

        Assert.Equal({"Huber Anna"}, Ui.Column(f.dgStundenaufwand, "BeauftragterName"))
        ' The stored hours carry the month, the logbook year and the object id taken from the
        ' form's arguments.
        Assert.Equal(2.5D, CDec(Db.Value("select aufwand from t_brandschutzbuch_stundenaufwand where monat = 'März' and brandjahr = '2026' and objid = '000'")))
        ' Deleting asks for confirmation, answered Yes, and removes the only hours row.
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(f.dgStundenaufwand, "colDelete", 0))
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_stundenaufwand"))
    End Sub

    <Fact>
    Public Sub TemplatesAreNamedAndGetTheirItemsAndMonths()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        ' An item with rkv_id 'Vorlage' and an empty year is a template item rather than a logbook
        ' item; it gets autoid 3.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, obergrpid, inhalt, zielsetzung) values ('Vorlage', '', 1, 'Brandschutztüren', 'Schließen')")
        Ui.ShowMain()
        Dim names As New FAddVorlageEigenkontrolle(ds)
        names.Show()
        names.tbVorlage.Text = "Büro"
        ' The OK answer closes the message shown after the template is added.
        Ui.Answering({DialogResult.OK}, Sub() names.cmdAdd.PerformClick())
        Assert.Equal({"Büro"}, Ui.Column(names.dgVorlagen, "vorlagenname"))

        Dim zuw As New FEigenkontrolleVorlagenZuw(ds, 1)
        zuw.Show()
        ' Only the template item is offered; the two logbook items are not.
        Assert.Equal({"Brandschutztüren"}, Ui.Column(zuw.dgEigenkontrollen, "inhalt"))
        zuw.dgEigenkontrollen.Rows(0).Cells("colCHK").Value = True
        zuw.dgEigenkontrollen.Rows(0).Cells("colApr").Value = True
        ' Yes confirms the save and OK closes the message that follows, storing the tick and the
        ' April month for template 1 and item 3.
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() zuw.cmdSave.PerformClick())

        Assert.Equal(True, Db.Value("select apr from t_brandschutzbuch_eigenkontrollenvorlagenzuw where vorlagenid = 1 and eigenkontrollenid = 3"))
        ' After the delete prompts are answered, one template row is still stored.
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(names.dgVorlagen, "colDelete", 0))
        Assert.Equal(1L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrollenvorlagen"))
    End Sub

    <Fact>
    Public Sub ItemsAreAddedToTheLogbookAndAsTemplates()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        ' Changes the policy level for person assignment before the items are saved, which the
        ' person check at the end depends on.
        Db.Exec("update t_security_policy set grouplevel = 500 where objectname = 'BrandschutzbuchEigenkontrolleMitPersonenzuweisung'")
        Ui.ShowMain()
        ' The same form is run once for a logbook item and once for a template item.
        For Each kind In {FEigenkontrolledef.VorlageOrEigenkontrolle.Eigenkontrolle, FEigenkontrolledef.VorlageOrEigenkontrolle.Vorlage}
            Dim f As New FEigenkontrollenBearbeiten(ds, "100001", 1, "2026", kind)
            f.Show()
            f.cbObergruppen.SelectedValue = 1
            f.tbInhalt.Text = "Rauchmelder " & kind.ToString()
            f.tbZiel.Text = "Funktion"
            Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
            ' An empty Inhalt box shows the form clears its input after a save, ready for the next
            ' item.
            Assert.Equal("", f.tbInhalt.Text)
        Next

        ' The logbook item gets the property, the year, logbook 1 and creator 1.
        Assert.Equal("100001 2026 1 1", Db.Value("select rkv_id || ' ' || jahr || ' ' || brandbuchid || ' ' || cruid from t_brandschutzbuch_eigenkontrolle where inhalt = 'Rauchmelder Eigenkontrolle'"))
        ' The template item gets 'Vorlage', an empty year (hence the two spaces) and logbook 0.
        Assert.Equal("Vorlage  0", Db.Value("select rkv_id || ' ' || jahr || ' ' || brandbuchid from t_brandschutzbuch_eigenkontrolle where inhalt = 'Rauchmelder Vorlage'"))
        ' The new logbook item (autoid 3) is assigned person 0000001 for this property and year.
        Assert.Equal("0000001", Db.Value("select pnr from t_brandschutzbuch_eigenkontrolleperson where eigenkontrolleid = 3 and rkvid = '100001' and jahr = '2026'"))
    End Sub

    <Fact>
    Public Sub AutomaticAssignmentGivesTheSectionsOnlyPersonToUnassignedItems()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        Db.Exec("insert into t_fms_person (pnr, ident) values ('0000002', 'Huber Anna'), ('0000003', 'Maier Max')")
        ' Section BA 1 lists exactly one person, so it has a single candidate for automatic
        ' assignment.
        Db.Exec("insert into t_brandschutzbuch_brandabschnitt (rkvid, brandabschnitt, pnrs) values ('100001', 'BA 1', '0000002;')")
        ' Item 2 already has a person, so automatic assignment must leave it alone.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleperson (rkvid, jahr, eigenkontrolleid, pnr) values ('100001', '2026', 2, '0000003')")
        Ui.ShowMain()
        Dim uc = ShowSelfInspections(ds, "2026")

        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdAutomZuweisung.PerformClick())

        ' Item 1 receives the section's person; item 2 keeps its own person, who belongs to no
        ' section, so its section column stays empty.
        Assert.Equal({"Huber Anna;", "Maier Max;"}, Ui.Column(uc.dgEigenkontrolleEingabe, "idents"))
        Assert.Equal({"BA 1", ""}, Ui.Column(uc.dgEigenkontrolleEingabe, "BrandAbschnitt"))
    End Sub

    <Fact>
    Public Sub PersonsAreAssignedThroughThePicker()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        Db.Exec("insert into t_fms_person (pnr, ident) values ('0000002', 'Huber Anna'), ('0000003', 'Maier Max')")
        Db.Exec("insert into t_brandschutzbuch_brandabschnitt (rkvid, brandabschnitt, pnrs) values ('100001', 'BA 1', '0000002;'), ('100001', 'BA 2', '0000003;')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleperson (rkvid, jahr, eigenkontrolleid, pnr) values ('100001', '2026', 1, '0000003')")
        Ui.ShowMain()
        Dim uc = ShowSelfInspections(ds, "2026")
        ' Clicking the person cell of row 0 opens the picker, and the given person numbers are
        ' selected in it.
        Dim pick = Sub(pnrs As String()) Ui.Dialog(Of FAuswahl)(Sub() Ui.ClickCell(uc.dgEigenkontrolleEingabe, "colPNR", 0), Ui.Pick("pnr", pnrs))

        pick({"0000002", "0000003"})
        Assert.Equal("Huber Anna;Maier Max;", Ui.Column(uc.dgEigenkontrolleEingabe, "idents")(0))
        ' Names keep a trailing semicolon, while section names are joined by semicolons without
        ' one.
        Assert.Equal("BA 1;BA 2", Ui.Column(uc.dgEigenkontrolleEingabe, "BrandAbschnitt")(0))
        Assert.Equal({"0000002", "0000003"}, Db.Rows("select pnr from t_brandschutzbuch_eigenkontrolleperson where eigenkontrolleid = 1 and rkvid = '100001' order by 1"))
        ' An empty selection removes every assignment of the item, including the one seeded above.
        pick({})
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrolleperson"))
    End Sub

    <Fact>
    Public Sub DefinitionsShowTheMonthsAndKeepItemsWithDoneMonths()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        AddDueMonth(1, "März")
        ' March is both due and done for item 1, which makes item 1 undeletable in the definitions
        ' form.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolledatum (eigenkontrolleid, monat, chuid, chdat) values (1, 'März', 1, now())")
        Ui.ShowMain()
        Dim f As New FEigenkontrolledef(ds, 1, "2026", "100001")
        f.Show()

        Assert.Equal({"Feuerlöscher", "Notausgänge"}, Ui.Column(f.dgEigenkontrolle, "inhalt"))
        ' terMar reads "1" for the item with a March due date and "0" for the other.
        Assert.Equal({"1", "0"}, Ui.Column(f.dgEigenkontrolle, "terMar"))
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(f.dgEigenkontrolle, "colDelete", 0))
        ' Both items remain after the delete click, so item 1 with its done month is kept.
        Assert.Equal(2L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrolle"))
    End Sub

    ''' <summary>
    ''' The two arrays run in parallel: index i is month i + 1, so Now.Month - 1 picks the current
    ''' month's column and name.
    ''' </summary>
    Private Shared ReadOnly MonthColumns As String() = {"colJan", "colFeb", "colMar", "colApr", "colMai", "colJun", "colJul", "colAug", "colSep", "colOkt", "colNov", "colDez"}
    Private Shared ReadOnly Months As String() = {"Jänner", "Februar", "März", "April", "Mai", "Juni", "Juli", "August", "September", "Oktober", "November", "Dezember"}

    <Fact>
    Public Sub TickingAMonthWithoutDateCreatesTheDateAndSavingRecordsTheMonth()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        Ui.ShowMain()
        Dim uc = ShowSelfInspections(ds, "2026")

        ' A right click on March with no due date asks whether to create one; Yes creates it and
        ' ticks the month.
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(uc.dgEigenkontrolleEingabe, "colMar", 0, MouseButtons.Right))
        ' The created due date is the first of the month in the logbook's year.
        Assert.Equal(New DateTime(2026, 3, 1), Db.Value("select erinnerungsdt from t_fm_termine where bereich = 'BrandschutzBuch' and terkategorie = 'Eigenkontrolle-März' and zuid = 1 and zuidtext = '100001'"))
        Assert.Equal(1L, Db.Value("select count(*) from t_pm_evroot where subbereich = 'Eigenkontrolle-März' and eventsenderid = '1' and statusnum <= 30"))
        ' The new date entry shows up at once in BerMar of row 0.
        Assert.Equal("Brandschutzbuch", Ui.Column(uc.dgEigenkontrolleEingabe, "BerMar")(0))
        Save(uc)
        ' After saving, the month is ticked on the item and a done row with the current user's
        ' name exists for March.
        Assert.Equal("true März Administrator", Db.Value("select e.mar || ' ' || d.monat || ' ' || u.name from t_brandschutzbuch_eigenkontrolle e join t_brandschutzbuch_eigenkontrolledatum d on d.eigenkontrolleid = e.autoid join ixuser u on u.id = d.chuid where e.autoid = 1"))

        ' The due date now exists, so a second right click unticks without a prompt, and the save
        ' removes the done row.
        Ui.ClickCell(uc.dgEigenkontrolleEingabe, "colMar", 0, MouseButtons.Right)
        Save(uc)
        Assert.Equal(False, Db.Value("select mar from t_brandschutzbuch_eigenkontrolle where autoid = 1"))
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrolledatum"))
    End Sub

    <Fact>
    Public Sub MonthsOlderThanTwoMonthsAreLockedUnlessThePolicyAllowsThem()
        ' Each pass starts from Db.Fresh, so the policy row deleted in the first pass is back in
        ' the second.
        For Each allowed In {False, True}
            Dim ds = Db.Fresh()
            If Not allowed Then Db.Exec("delete from t_security_policy where objectname = 'BrandschutzBuch2MonateZurueck'")
            ' January of last year is always more than two months back, whatever the current date.
            AddSelfInspections((Now.Year - 1).ToString)
            AddDueMonth(1, "Jänner")
            Ui.ShowMain()
            Dim lastYear = ShowSelfInspections(ds, (Now.Year - 1).ToString)
            lastYear.nupVon.Value = 1 ' the user shows January too; shown month cells are formatted (and locked)
            lastYear.dgEigenkontrolleEingabe.Refresh()
            ' seen holds the messages shown; a locked month produces exactly one message, answered
            ' OK.
            Dim seen = Ui.Answering({DialogResult.OK}, Sub() Ui.ClickCell(lastYear.dgEigenkontrolleEingabe, "colJan", 0, MouseButtons.Right))

            Assert.Equal(If(allowed, 0, 1), seen.Count)
            Assert.Equal(allowed, True.Equals(lastYear.dgEigenkontrolleEingabe.Rows(0).Cells("colJan").Value))
            If Not allowed Then ' the lock takes only the old months: this month stays open
                ' A third item (autoid 3) in the current year, whose current month is due.
                Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, brandbuchid, jahr, obergrpid, inhalt) values ('100001', 1, @p0, 1, 'Brandmelder')", Now.Year.ToString)
                ' In April, for instance, index 3 gives "April" here and "colApr" below.
                AddDueMonth(3, Months(Now.Month - 1))
                Dim thisYear = ShowSelfInspections(ds, Now.Year.ToString)
                Dim current = MonthColumns(Now.Month - 1)
                Ui.ClickCell(thisYear.dgEigenkontrolleEingabe, current, 0, MouseButtons.Right)
                Assert.True(CBool(thisYear.dgEigenkontrolleEingabe.Rows(0).Cells(current).Value))
            End If
        Next
    End Sub

    <Fact>
    Public Sub ProtocolEntriesGetRemindersAndWorkOrdersAndCanBeDeleted()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        Ui.ShowMain()
        Dim uc = ShowSelfInspections(ds, "2026")
        ' Finds the status of the work order linked to protocol entry 1 through its typed
        ' assignment.
        Dim order = "select statusnum from t_pm_evroot p join atv_auftrag_zuw_typed z on z.auftragid = p.id where z.assign_type = 'Brandschutzeigenkontrollmangel' and z.assign_value_int = 1"

        ' Row 1 is item 2, so the entry belongs to Notausgänge.
        Dim protocol = Ui.Dialog(Of FMangel)(Sub() Ui.ClickCell(uc.dgEigenkontrolleEingabe, "colMangel", 1),
                                             Sub(f)
                                                 f.cbBemerkung.Text = "Tür verstellt"
                                                 f.cmdAdd.PerformClick()
                                                 f.dgMangel.Rows(0).Cells("colChk").Value = True
                                                 f.dgMangel.Rows(0).Cells("colErinnerungsDatum").Value = New Date(2027, 1, 10)
                                                 f.BindingContext(f.dgMangel.DataSource).EndCurrentEdit()
                                                 ' The question after saving is answered No; the
                                                 ' entry is stored with its remark, defect flag and
                                                 ' reminder date.
                                                 Ui.Answering({DialogResult.No}, Sub() f.cmdSave.PerformClick())
                                                 Assert.Equal("2 2026 Tür verstellt true 2027-01-10", Db.Value("select eigenkontrolleid || ' ' || jahr || ' ' || bemerkung || ' ' || ismangel || ' ' || erinnerungsdatum from t_brandschutzbuch_eigenkontrollemangel where autoid = 1"))
                                                 ' Saving creates two date entries for entry 1: one
                                                 ' for the defect and one for the protocol entry
                                                 ' itself.
                                                 Assert.Equal({"Mangel", "ProtokollEintrag"}, Db.Rows("select terkategorie from t_fm_termine where zuid = 1 and zuidtext = '100001' order by 1"))
                                                 Assert.Equal(1L, Db.Value("select count(*) from t_pm_evroot where subbereich = 'ProtokollEintrag' and eventsenderid = '1' and statusnum <= 30"))

                                                 ' Creating a work order leaves its status at or
                                                 ' below 30.
                                                 Ui.Answering({DialogResult.OK}, Sub() Ui.ClickCell(f.dgMangel, "colCreateAuftrag", 0))
                                                 Assert.True(CInt(Db.Value(order)) <= 30)
                                                 ' Marking the entry fixed and saving raises the
                                                 ' linked order's status above 30.
                                                 f.dgMangel.Rows(0).Cells("colBehoben").Value = True
                                                 f.BindingContext(f.dgMangel.DataSource).EndCurrentEdit()
                                                 f.cmdSave.PerformClick()
                                                 Assert.True(CInt(Db.Value(order)) > 30)

                                                 ' Yes confirms the delete and OK closes the
                                                 ' following message, leaving no protocol entries.
                                                 Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(f.dgMangel, "colDelete", 0))
                                             End Sub)

        Assert.Equal("Protokollauflistung Brandschutzbuch 2026", protocol.Text)
        Assert.Contains("Notausgänge", protocol.lbUeberschrift.Text)
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrollemangel"))
    End Sub

    <Fact>
    Public Sub DefinitionMonthsPresetsDeleteAndTemplateTakeOver()
        Dim ds = Db.Fresh()
        AddSelfInspections("2026")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, obergrpid, inhalt, zielsetzung, sortierung, kontrollejahr) values ('Vorlage', '', 1, 'Brandschutztüren', 'Schließen', 3, 0)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenvorlagen (vorlagenname) values ('Büro')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenvorlagenzuw (vorlagenid, eigenkontrollenid, jun, dez) values (1, 3, true, true)")
        Ui.ShowMain()
        Dim f As New FEigenkontrolledef(ds, 1, "2026", "100001")
        f.Show()
        ' Lists an item's due-month categories in date order as one comma-separated string, or
        ' null when it has none.
        Dim months = "select string_agg(terkategorie, ',' order by erinnerungsdt) from t_fm_termine where zuid = @p0 and zuidtext = '100001' and tername = 'BrandschutzBuch'"

        ' The quarterly preset ticks January, April, July and October, as both items show after
        ' the save.
        f.QuartalswiseAuswahlToolStripMenuItem.PerformClick()
        f.BindingContext(f.dgEigenkontrolle.DataSource).EndCurrentEdit()
        f.cmdSave.PerformClick()
        Assert.Equal("Eigenkontrolle-Jänner,Eigenkontrolle-April,Eigenkontrolle-Juli,Eigenkontrolle-Oktober", Db.Value(months, 2))
        ' kontrollejahr becomes the number of due months, 4 here.
        Assert.Equal(4, Db.Value("select kontrollejahr from t_brandschutzbuch_eigenkontrolle where autoid = 2"))
        ' Clicking April on row 0 drops April for item 1, leaving three months.
        Ui.ClickCell(f.dgEigenkontrolle, "colTerminApr", 0)
        f.cmdSave.PerformClick()
        Assert.Equal("Eigenkontrolle-Jänner,Eigenkontrolle-Juli,Eigenkontrolle-Oktober", Db.Value(months, 1))

        ' Item 2 has no done months, so the delete removes it together with its due dates.
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(f.dgEigenkontrolle, "colDelete", 1))
        Assert.Equal({"Feuerlöscher"}, Ui.Column(f.dgEigenkontrolle, "inhalt"))
        Assert.Null(Db.Value(months, 2))

        Dim take As New FVorlagen(ds, "100001", "2026", 1, 1)
        take.Show()
        ' Taking over template 1 copies its item as autoid 4 with the template's June and December
        ' months, so kontrollejahr becomes 2.
        Ui.Answering({DialogResult.Yes}, Sub() take.cmdUebernehmen.PerformClick())
        Assert.Equal("100001 2026 1 2", Db.Value("select rkv_id || ' ' || jahr || ' ' || brandbuchid || ' ' || kontrollejahr from t_brandschutzbuch_eigenkontrolle where autoid = 4"))
        Assert.Equal("Eigenkontrolle-Juni,Eigenkontrolle-Dezember", Db.Value(months, 4))
    End Sub

    <Fact>
    Public Sub TemplateCreatesLogbooksWithSelfInspectionsForTickedProperties()
        Db.Fresh()
        Db.AddProperty("100001")
        ' The second property is inserted directly, so it has no object row of its own.
        Db.Exec("insert into t_liegenschaft (liegid, wirtschaftskoerper) values ('100002', 'Nebenwerk')")
        ' This logbook row has no year and serves as the pattern; the check below excludes it by
        ' its rkv_id.
        Db.Exec("insert into t_brandschutzbuch (rkv_id, brandnr, brandtyp, brandeintrag, sortierung) values ('DRARALIO_DEF', '1', 'eigen', 'Eigenkontrollen', 100)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (norm) values ('TRVB O 120')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (obergruppenname, normrefid, sortierung) values ('Löschmittel', 1, 1)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, obergrpid, inhalt, zielsetzung, sortierung, kontrollejahr) values ('Vorlage', '', 1, 'Brandschutztüren', 'Schließen', 3, 0)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenvorlagen (vorlagenname) values ('Büro')")
        ' With no logbook items seeded, the template item is autoid 1 here.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenvorlagenzuw (vorlagenid, eigenkontrollenid, mar) values (1, 1, true)")
        Dim brs = Ui.ShowMain()
        Dim listed As List(Of String) = Nothing

        Ui.Dialog(Of FEigenkontrollenCreateCopy)(Sub() brs.cmnEigenkontrollencreate.PerformClick(),
                                                Sub(f)
                                                    listed = Ui.Column(f.dgZuweisung, "liegid")
                                                    ' Row 1 of the listed order is property 100002, the
                                                    ' only one ticked.
                                                    f.dgZuweisung.Rows(1).Cells("colCHK").Value = True
                                                    ' exact:=True expects exactly a Yes question
                                                    ' followed by an OK message.
                                                    Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() f.cmdSave.PerformClick(), exact:=True)
                                                End Sub)

        Assert.Equal({"100001-001", "100002", "100001-000", "100002-000"}, listed)
        ' Only one logbook is created, for the ticked property and the current year.
        Assert.Equal({"100002|" & Now.Year & "|Eigenkontrollen"}, Db.Rows("select rkv_id, jahr, brandeintrag from t_brandschutzbuch where rkv_id <> 'DRARALIO_DEF'"))
        Dim brandbuch = Db.Value("select brandbuch from t_brandschutzbuch where rkv_id = '100002'")
        ' The copied item keeps its text and gets kontrollejahr 1 for its single March month.
        Assert.Equal("Brandschutztüren 1", Db.Value("select inhalt || ' ' || kontrollejahr from t_brandschutzbuch_eigenkontrolle where rkv_id = '100002' and jahr = @p0 and brandbuchid = @p1", Now.Year.ToString, brandbuch))
        ' The March due date falls on the first of March of the current year.
        Assert.Equal(New DateTime(Now.Year, 3, 1), Db.Value("select erinnerungsdt from t_fm_termine where terkategorie = 'Eigenkontrolle-März' and zuidtext = '100002'"))
    End Sub

    <Fact>
    Public Sub SessionKeyOpensTheLogbookAtTheSelfInspection()
        Db.Fresh()
        AddSelfInspections(Now.Year.ToString)
        ' One main list listens to the session, as in a fresh process (the earlier tests' lists stay subscribed).
        GetType(SessionService).GetField("SessionValueChangedEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Dim brs = Ui.ShowMain()

        ' The key names object 100001-000, item 2 and the current year; texts:=True returns the
        ' texts of any messages shown.
        Dim shown = Ui.Answering({}, Sub() SessionService.Set("Test", "Brand_ShowEigenkontrolle", "100001-000;2;" & Now.Year), texts:=True)

        Ui.Wait(500) ' the filter box applies the text after its delay
        Dim book = brs.panMain.Controls.OfType(Of ucBrandschutzbuch)().Single()
        Dim uc = book.m_ucEigenkontrolle
        Assert.Equal({"Notausgänge"}, Ui.Column(uc.dgEigenkontrolleEingabe, "inhalt"))
        ' The filter leaves only item 2, and its row is selected.
        Assert.True(uc.dgEigenkontrolleEingabe.Rows(0).Selected)
        Assert.DoesNotContain(shown, Function(t) t.Contains("navigiert"))
        ' An unknown item id 99 ends in a not-found message instead of navigating.
        Assert.Contains(Ui.Answering({}, Sub() SessionService.Set("Test", "Brand_ShowEigenkontrolle", "100001-000;99;" & Now.Year), texts:=True), Function(t) t.EndsWith("Eigenkontrolle konnte nicht gefunden werden!"))
    End Sub

End Class
