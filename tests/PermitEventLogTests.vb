' Hot-work permits (ucFreigabescheinUebersicht, ucFreigabeschein) and the event log (ucVeranstaltungsbuch,
' VB_Verwaltung, FVBEingabe, ucVeranstaltungsbuchDetail), created as the logbook creates them.

Public Class PermitEventLogTests

#Region "helpers"
    Private Shared Sub Persons()
        ' There are three persons: klappe 4711 and 4712 belong to 0000002 and 0000003, which shows
        ' whose number the phone field holds, and 0000004 has neither value.
        Db.Exec("insert into t_fms_person (pnr, ident, fnam, vnam, hauptnrbez, klappe) values ('0000002', 'ABerger', 'Berger', 'Anna', '+43 1 555', '4711'), ('0000003', 'KHuber', 'Huber', 'Karl', '+43 1 555', '4712'), ('0000004', 'EMaier', 'Maier', 'Eva', '', '')")
    End Sub

    ''' <summary>Leaving a grid: the edit of its current row is committed to the data.</summary>
    Private Shared Sub Leave(dgv As DataGridView)
        Ui.Raise(dgv, "OnLeave")
    End Sub
#End Region

#Region "Hot-work permits"
    ''' <summary>
    ''' This reads the first control of the right panel on every call, so the editor must be fetched
    ''' again after each new open; the cast throws if that panel holds anything else.
    ''' </summary>
    Private Shared Function Editor(list As ucFreigabescheinUebersicht) As ucFreigabeschein
        Return CType(list.SplitContainer1.Panel2.Controls(0), ucFreigabeschein)
    End Function

    <Fact>
    Public Sub PermitListShowsActivePermitsOpensDocumentsAndDeletes()
        Dim ds = Db.Fresh()
        Ui.ShowMain()
        Persons()
        ' Reference 7 has one active and one inactive permit, and reference 8 has one more, so the
        ' list for 7 starts with "Halle 1" alone and shows the inactive one only after cbInactive
        ' is ticked.
        Db.Exec("insert into t_brandschutzbuch_freigabeschein (freigabescheinreference, auftraggeber, arbeitsort, arbeitsbereich, inactive, crdat) values (7, '0000002;', 'Halle 1', 'Dach', false, now()), (7, '0000003', 'Halle 2', 'Keller', true, now()), (8, '', 'Andere', 'x', false, now())")
        Dim list = Ui.Shown(New ucFreigabescheinUebersicht(ds, 7, "100001", "2026"))

        Assert.Equal({"Halle 1"}, Ui.Column(list.dgFreigabescheine, "Arbeitsort"))
        ' The auftraggeber is stored with a trailing semicolon, yet it still resolves to the ident
        ' of 0000002.
        Assert.Equal({"ABerger"}, Ui.Column(list.dgFreigabescheine, "AuftraggeberName"))
        list.cbInactive.Checked = True
        Assert.Equal({"Halle 1", "Halle 2"}, Ui.Column(list.dgFreigabescheine, "Arbeitsort"))

        ' The expected title joins reference 7 with the permit's autoid 1.
        Assert.Equal({"Dokumente - Freigabeschein-7-1"}, Ui.Answering({DialogResult.Cancel}, Sub() Ui.ClickCell(list.dgFreigabescheine, "colDokumenteHinzufuegen", 0)))
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(list.dgFreigabescheine, "colDelete", 0))
        ' Deleting keeps the row: it is marked inactive and chuid is set to 1.
        Assert.Equal({"True|1"}, Db.Rows("select inactive, chuid from t_brandschutzbuch_freigabeschein where autoid = 1"))
    End Sub

    <Fact>
    Public Sub NewPermitIsSavedAndReadBackWithTheFireWatchTime()
        Dim ds = Db.Fresh()
        Ui.ShowMain()
        Persons()
        Dim list = Ui.Shown(New ucFreigabescheinUebersicht(ds, 7, "100001", "2026"))
        ' Adding is expected to return an empty collection, and the new editor is then taken from
        ' the right panel.
        Assert.Empty(Ui.Answering({}, Sub() list.cmdAddFreigabeschein.PerformClick()))
        Dim ed = Editor(list)
        ' These are two separate picks: 0000002 becomes the auftraggeber, and 0000003 becomes the
        ' person behind tbFreigabeName.
        Ui.Answering({Ui.Pick("pnr", "0000002")}, Sub() ed.bAuftraggeber.PerformClick())
        Ui.Answering({Ui.Pick("pnr", "0000003")}, Sub() ed.bFreigabeName.PerformClick())
        ed.tbArbeitsbereich.Text = "Dach"
        ed.tbArbeitsort.Text = "Halle 1"
        ed.rbTaetigkeit.Checked = True
        ed.tbArtTaetigkeit.Text = "Bohren"
        ed.rbHohesRisiko.Checked = True
        ed.rbFeuerwehr.Checked = True
        ed.rbZeitweiseAnwesend.Checked = True
        ed.dtpBeginnDatum.Checked = True
        ed.dtpBeginnDatum.Value = #12/15/2026#
        ed.dtpBeginnVon.Checked = True
        ed.dtpBeginnVon.Value = #12/15/2026 08:30:00#
        ed.nudNachkontrolleStunden.Value = 3
        ' 4712 is the klappe of 0000003, the person picked through bFreigabeName, and not the
        ' auftraggeber's 4711.
        Assert.Contains("4712", ed.tbTelefonnummer.Text)

        Ui.Answering({DialogResult.Yes}, Sub() ed.bSpeichern.PerformClick())
        ' Traced: autoid 1 under reference 7; both persons are stored with a trailing semicolon;
        ' the radio choices land as art 6, brandrisiko 3, brandsicherheitswachegruppe 3 and
        ' brandsicherheitswachezeit 2; startdatum keeps midnight while startdatumvon carries 08:30
        ' on the same day; nachkontrolledauer 3 comes from the up-down control. The ::text casts
        ' let the timestamps be compared as strings.
        Assert.Equal({"1|7|0000002;|Halle 1|Dach|6|Bohren|2026-12-15 00:00:00|2026-12-15 08:30:00|3|3|2|0000003;|3"},
                     Db.Rows("select autoid, freigabescheinreference, auftraggeber, arbeitsort, arbeitsbereich, art, taetigkeit, startdatum::text, startdatumvon::text, brandrisiko, brandsicherheitswachegruppe, brandsicherheitswachezeit, freigabename, nachkontrolledauer from t_brandschutzbuch_freigabeschein"))
        ed.bSchliessen.PerformClick()
        ' After the editor closes, the list shows the new permit's auftraggeber by ident.
        Assert.Equal({"ABerger"}, Ui.Column(list.dgFreigabescheine, "AuftraggeberName"))

        Assert.Empty(Ui.Answering({}, Sub() Ui.ClickCell(list.dgFreigabescheine, "colEdit", 0)))
        ed = Editor(list)
        ' Reopened through colEdit, persons appear as surname then first name, and the radio
        ' buttons come back from the stored numbers.
        Assert.Equal({"Berger Anna", "Huber Karl", "Bohren"}, {ed.tbAuftraggeber.Text, ed.tbFreigabeName.Text, ed.tbArtTaetigkeit.Text})
        Assert.True(ed.rbFeuerwehr.Checked AndAlso ed.rbZeitweiseAnwesend.Checked AndAlso ed.rbHohesRisiko.Checked AndAlso ed.rbTaetigkeit.Checked)
        Assert.Contains("4712", ed.tbTelefonnummer.Text)
    End Sub

    <Fact>
    Public Sub ChangingOnlyTheRiskOrTheStartDateOfASavedPermitCanBeSaved()
        Dim ds = Db.Fresh()
        Ui.ShowMain()
        Persons()
        ' This saved permit has brandrisiko 1, which the high-risk button then changes to 3.
        Db.Exec("insert into t_brandschutzbuch_freigabeschein (freigabescheinreference, auftraggeber, arbeitsort, arbeitsbereich, brandrisiko, startdatum, kontrollorgan, nachkontrolledauer, inactive) values (7, '0000002;', 'Halle 1', 'Dach', 1, '2026-12-15', false, 2, false)")
        Dim list = Ui.Shown(New ucFreigabescheinUebersicht(ds, 7, "100001", "2026"))
        Assert.Empty(Ui.Answering({}, Sub() Ui.ClickCell(list.dgFreigabescheine, "colEdit", 0)))
        Dim ed = Editor(list)
        ' Save stays disabled until a field differs from what was loaded.
        Assert.False(ed.bSpeichern.Enabled)

        ed.rbHohesRisiko.Checked = True
        Assert.True(ed.bSpeichern.Enabled)
        Ui.Answering({DialogResult.Yes}, Sub() ed.bSpeichern.PerformClick())
        Assert.Equal(3, Db.Value("select brandrisiko from t_brandschutzbuch_freigabeschein"))

        ' After a save, the saved values become the new baseline, so changing only the start date
        ' enables saving again.
        ed.dtpBeginnDatum.Value = #12/16/2026#
        Assert.True(ed.bSpeichern.Enabled)
    End Sub

    <Fact>
    Public Sub IncompletePermitIsRefusedAndClosingAsksToSave()
        Dim ds = Db.Fresh()
        Ui.ShowMain()
        Persons()
        Dim list = Ui.Shown(New ucFreigabescheinUebersicht(ds, 7, "100001", "2026"))
        Assert.Empty(Ui.Answering({}, Sub() list.cmdAddFreigabeschein.PerformClick()))
        Dim ed = Editor(list)
        ed.tbArbeitsbereich.Text = "Dach"

        ' Saving with only the area filled is expected to return one item and to write no row.
        Assert.Equal(1, Ui.Answering({DialogResult.OK}, Sub() ed.bSpeichern.PerformClick()).Count)
        ' count(*) is bigint, so the expected value is a Long; an Integer 0 would not equal the
        ' boxed Long.
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_freigabeschein"))

        ed.tbArbeitsort.Text = "Halle 1"
        Ui.Answering({Ui.Pick("pnr", "0000002")}, Sub() ed.bAuftraggeber.PerformClick())
        ' Now that the place and the auftraggeber are filled, closing asks about saving; two Yes
        ' answers write the row and bring the list panel back.
        Ui.Answering({DialogResult.Yes, DialogResult.Yes}, Sub() ed.bSchliessen.PerformClick())
        Assert.Equal(1L, Db.Value("select count(*) from t_brandschutzbuch_freigabeschein"))
        Assert.False(list.SplitContainer1.Panel1Collapsed)
    End Sub

    <Fact>
    Public Sub CopyKeepsMeasuresAndGroupsButNotFollowUpChecks()
        Dim ds = Db.Fresh()
        Ui.ShowMain()
        Db.Exec("insert into t_fm_lookup (id, bereich, subbereich, name, display_name, value_str) values (5, 'Brandschutzbuch', 'Freigabeschein', 'Massnahmen', 'Feuerlöscher', 'Feuerlöscher')")
        ' Source permit 1 has art 2, watch group 3, watch time 2 and detector group "12;", plus
        ' one measure and one follow-up check below.
        Db.Exec("insert into t_brandschutzbuch_freigabeschein (freigabescheinreference, auftraggeber, arbeitsort, arbeitsbereich, art, brandrisiko, brandsicherheitswachegruppe, brandsicherheitswachezeit, melderbedienungsgruppen, kontrollorgan, nachkontrolledauer, inactive) values (7, '0000002', 'Halle 1', 'Dach', 2, 1, 3, 2, '12;', false, 4, false)")
        Db.Exec("insert into t_brandschutzbuch_freigabeschein_massnahmen (freigabescheinid, lookupid, inactive) values (1, 5, false)")
        Db.Exec("insert into t_brandschutzbuch_freigabeschein_nachkontrolle (freigabescheinid, datum, pnr, kommentar, inactive) values (1, now(), '0000002', 'ok', false)")
        Dim list = Ui.Shown(New ucFreigabescheinUebersicht(ds, 7, "100001", "2026"))

        Assert.Empty(Ui.Answering({}, Sub() Ui.ClickCell(list.dgFreigabescheine, "colCopy", 0)))
        Dim ed = Editor(list)
        ' The copy starts with no follow-up checks but carries over the single measure of permit
        ' 1.
        Assert.Equal(0, ed.dgNachkontrolle.Rows.Count)
        Assert.Equal(1, ed.dgMassnahmen.Rows.Count)
        ed.tbArbeitsort.Text = "Halle 3"
        Ui.Answering({DialogResult.Yes}, Sub() ed.bSpeichern.PerformClick())

        ' The copy becomes autoid 2 and keeps art, both fire-watch numbers and the detector
        ' groups, while taking the new place "Halle 3".
        Assert.Equal({"2|Halle 3|2|3|2|12;"}, Db.Rows("select autoid, arbeitsort, art, brandsicherheitswachegruppe, brandsicherheitswachezeit, melderbedienungsgruppen from t_brandschutzbuch_freigabeschein where autoid = 2"))
        ' The measure is duplicated for permit 2 while permit 1 keeps its own; the follow-up check
        ' stays with permit 1 alone.
        Assert.Equal({"1|5", "2|5"}, Db.Rows("select freigabescheinid, lookupid from t_brandschutzbuch_freigabeschein_massnahmen order by 1"))
        Assert.Equal({"1"}, Db.Rows("select freigabescheinid from t_brandschutzbuch_freigabeschein_nachkontrolle"))
    End Sub

    <Fact>
    Public Sub FollowUpChecksMeasuresAndDetectorGroupsAreAddedAndDeleted()
        Dim ds = Db.Fresh()
        Ui.ShowMain()
        Persons()
        Db.Exec("insert into t_fm_lookup (id, bereich, subbereich, name, display_name, value_str) values (5, 'Brandschutzbuch', 'Freigabeschein', 'Massnahmen', 'Feuerlöscher', 'Feuerlöscher')")
        ' Reference 7 has active permits 1 and 2 with groups "12;7;" and "30;", plus an inactive
        ' one with "55;"; reference 9 has one with "66;".
        Db.Exec("insert into t_brandschutzbuch_freigabeschein (freigabescheinreference, arbeitsort, arbeitsbereich, auftraggeber, melderbedienungsgruppen, kontrollorgan, nachkontrolledauer, inactive) values (7, 'Halle 1', 'Dach', '0000002', '12;7;', false, 2, false), (7, 'x', 'y', 'z', '30;', false, 2, false), (7, 'x', 'y', 'z', '55;', false, 2, true), (9, 'x', 'y', 'z', '66;', false, 2, false)")
        Dim list = Ui.Shown(New ucFreigabescheinUebersicht(ds, 7, "100001", "2026"))
        Assert.Empty(Ui.Answering({}, Sub() Ui.ClickCell(list.dgFreigabescheine, "colEdit", 0)))
        Dim ed = Editor(list)

        ' Follow-up checks: added at once, a person picked, saved; deleted.
        ed.cmsNachkontrolleAdd.PerformClick()
        ' The new row's person is set by clicking its colPerson cell and picking 0000003.
        Ui.Answering({Ui.Pick("pnr", "0000003")}, Sub() Ui.ClickCell(ed.dgNachkontrolle, "colPerson", 0))
        ' The comment is written straight into the bound row; Leave then commits that pending edit
        ' before saving.
        ed.dgNachkontrolle.Rows(0).DataBoundItem("Kommentar") = "keine Glutnester"
        Leave(ed.dgNachkontrolle)
        Ui.Answering({DialogResult.Yes}, Sub() ed.bSpeichern.PerformClick())
        Assert.Equal({"0000003|keine Glutnester|False"}, Db.Rows("select pnr, kommentar, inactive from t_brandschutzbuch_freigabeschein_nachkontrolle"))
        ' Deleting a follow-up check marks it inactive instead of removing the row.
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(ed.dgNachkontrolle, "colDelete", 0))
        Assert.Equal({"True"}, Db.Rows("select inactive from t_brandschutzbuch_freigabeschein_nachkontrolle"))

        ' Measures: the lookup edited in its window, one added from it, deleted.
        Ui.Answering({Ui.AddLookupValue("Brandwache")}, Sub() Ui.Raise(ed.pbMassnahmen, "OnClick"))
        ' Offered measures are read by display name and sorted in the assert, so their order in
        ' the combo does not matter.
        Dim offered = ed.cmsMassnahmenComboBox.Items.Cast(Of DataRowView).Select(Function(r) r("DISPLAY_NAME").ToString()).ToList()
        Assert.Equal({"Brandwache", "Feuerlöscher"}, offered.OrderBy(Function(x) x))
        ' The measure is selected by name rather than by position, for the same reason.
        ed.cmsMassnahmenComboBox.SelectedIndex = offered.IndexOf("Brandwache")
        ed.cmsMassnahmeAdd.PerformClick()
        Assert.Equal({"Brandwache"}, Ui.Column(ed.dgMassnahmen, "DISPLAY_NAME"))
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(ed.dgMassnahmen, "colDelete", 0))
        Assert.Equal({"True"}, Db.Rows("select inactive from t_brandschutzbuch_freigabeschein_massnahmen"))

        ' Detector groups: the combo offers the groups of the reference's active permits; one chosen, one typed, one deleted, saved.
        Assert.Equal({"12", "30", "7"}, ed.cmsMelderComboBox.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        ' Groups come only from the active permits of reference 7, as distinct strings in text
        ' order, so "7" follows "30", and "55" and "66" are left out; index 1 is therefore "30".
        ed.cmsMelderComboBox.SelectedIndex = 1
        ed.cmsMelderAdd.PerformClick()
        ' With no item selected, the typed text "44" is added instead.
        ed.cmsMelderComboBox.SelectedIndex = -1
        ed.cmsMelderComboBox.Text = "44"
        ed.cmsMelderAdd.PerformClick()
        ' Row 0 is "12", the first stored group.
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(ed.dgMeldergruppe, "colDelete", 0))
        Ui.Answering({DialogResult.Yes}, Sub() ed.bSpeichern.PerformClick())
        ' Traced: "12;7;" loses 12 and keeps 7, then 30 and 44 follow in the order they were
        ' added, each ending with a semicolon.
        Assert.Equal("7;30;44;", Db.Value("select melderbedienungsgruppen from t_brandschutzbuch_freigabeschein where autoid = 1"))
    End Sub
#End Region

#Region "Event log"
    ''' <summary>
    ''' This is the inherited security policy stored under "BrandschutzBuch", passed to each
    ''' event-log control the tests open.
    ''' </summary>
    Private Shared Function Policy() As DRARALIOSecurity.DRARALIOSecurityPolicy
        Return DRARALIOSecurity.DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
    End Function

    <Fact>
    Public Sub EventLogDatesAreAddedOpenedAndDeleted()
        Dim ds = Db.Fresh()
        Dim vb = Ui.Shown(New ucVeranstaltungsbuch(ds, "100001", "2026", Ui.ShowMain().PlugInManager, Policy()))
        vb.dtp1.Value = #12/15/2026#
        Ui.Answering({DialogResult.Yes}, Sub() vb.cmdAddDatum.PerformClick())
        ' The new date is stored together with its year and its property.
        Assert.Equal({"2026-12-15|2026|100001"}, Db.Rows("select datum::text, jahr, rkvid from t_brandschutzbuch_vb_datum"))
        Assert.Equal({"1"}, Ui.Column(vb.dgDaten, "autoid"))

        Assert.Equal({"Veranstaltungsbuch Eingabe"}, Ui.Answering({DialogResult.Cancel}, Sub() Ui.ClickCell(vb.dgDaten, "colDatum", 0)))
        ' A person is attached to date 1, so the delete below can be seen to remove that person
        ' too.
        Db.Exec("insert into t_brandschutzbuch_vb_personen (datumrefid, pnr) values (1, '0000002')")
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(vb.dgDaten, "colDelete", 0))
        Assert.Equal(0, vb.dgDaten.Rows.Count)
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_vb_personen"))
    End Sub

    <Fact>
    Public Sub PersonPoolsOfTemplatesPhysiciansAndLawyersAreSaved()
        Dim ds = Db.Fresh()
        Ui.ShowMain()
        Persons()
        ' The pool window opens on templates of the MitarbeiterPool kind, whose names are typed in
        ' tbVorlageAdd.
        Dim pool = Ui.Shown(New VB_Verwaltung(ds, EnumVorlagenArt.MitarbeiterPool))
        pool.tbVorlageAdd.Text = "Frühdienst"
        Ui.Answering({DialogResult.Yes}, Sub() pool.cmdAddVorlage.PerformClick())
        ' Adding a template selects it in the combo at once.
        Assert.Equal("Frühdienst", pool.cmbVorlagen.Text)
        Ui.Answering({Ui.Pick("pnr", "0000002", "0000003")}, Sub() pool.AddPNR.PerformClick())
        pool.cmdSave.PerformClick()
        ' Pool persons are joined by semicolons with no trailing one, unlike the permit person
        ' fields.
        Assert.Equal("0000002;0000003", Db.Value("select pnr from t_brandschutzbuch_vb_vorlagen"))
        Assert.Equal({"ABerger", "KHuber"}, Ui.Column(pool.dgDaten, "IDENT"))
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(pool.dgDaten, "colDelete", 0))
        pool.cmdSave.PerformClick()
        ' A deleted grid row reaches the stored list only after cmdSave.
        Assert.Equal("0000003", Db.Value("select pnr from t_brandschutzbuch_vb_vorlagen"))
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() pool.cmdDelete.PerformClick())
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_vb_vorlagen"))

        Dim doctors = Ui.Shown(New VB_Verwaltung(ds, EnumVorlagenArt.Arzt))
        Ui.Answering({Ui.Pick("pnr", "0000004")}, Sub() doctors.AddPNR.PerformClick())
        doctors.cmdSave.PerformClick()
        ' The physician pool takes no typed name and is stored under PNR_Arzt.
        Assert.Equal({"PNR_Arzt|0000004"}, Db.Rows("select vorlagenname, pnr from t_brandschutzbuch_vb_vorlagen"))
    End Sub

    <Fact>
    Public Sub PersonsOnDutyAreAddedSavedAndTakenOverFromATemplate()
        Dim ds = Db.Fresh()
        Persons()
        Db.Exec("insert into t_brandschutzbuch_vb_datum (datum, jahr, rkvid) values ('2026-12-15', '2026', '100001')")
        ' There are two templates, but the combo lists only Spätdienst, so the PNR_Arzt row is
        ' kept out of the choice.
        Db.Exec("insert into t_brandschutzbuch_vb_vorlagen (vorlagenname, pnr) values ('Spätdienst', '0000003;0000004'), ('PNR_Arzt', '0000004')")
        Dim f = Ui.Shown(New FVBEingabe(ds, "2026", "100001", 1, Ui.ShowMain().PlugInManager, Policy()))
        ' The heading shows the date of row 1 in day.month.year form.
        Assert.Equal("Datum: 15.12.2026", f.lbUeberschrift.Text)
        Assert.Equal({"Spätdienst"}, f.cmbVorlage.Items.Cast(Of DataRowView).Select(Function(r) r("vorlagenname").ToString()))

        Ui.Answering({Ui.Pick("pnr", "0000002")}, Sub() f.AddPNR.PerformClick())
        Dim row = CType(f.dgPersonen.Rows(0).DataBoundItem, DataRowView)
        row("von") = "18:00" : row("bis") = "23:00" : row("krank") = True : row("kranktext") = "Grippe"
        Leave(f.dgPersonen)
        Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
        ' urlaub was never set and is saved as False.
        Assert.Equal({"0000002|18:00|23:00|True|Grippe|False"}, Db.Rows("select pnr, von, bis, krank, kranktext, urlaub from t_brandschutzbuch_vb_personen"))

        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() f.cmdUebernahme.PerformClick())
        ' Taking over the template replaces the entered person: ABerger is gone, and the
        ' template's two persons are listed by ident rather than in the template's order.
        Assert.Equal({"EMaier", "KHuber"}, Ui.Column(f.dgPersonen, "ident"))
    End Sub

    <Fact>
    Public Sub SignOffLocksTheDateForCountersignAndShowsWhoSignedOff()
        Dim ds = Db.Fresh()
        ' User id 2 links the name Kollegin to date 2's quittiertvon.
        Db.Exec("insert into ixuser (id, name, pnr) values (2, 'Kollegin', '0000003')")
        Db.Exec("insert into t_brandschutzbuch_vb_datum (datum, jahr, rkvid, quittiert, quittiertvon) values ('2026-12-15', '2026', '100001', null, null), ('2026-12-16', '2026', '100001', true, 2)")
        Dim manager = Ui.ShowMain().PlugInManager
        Dim f = Ui.Shown(New FVBEingabe(ds, "2026", "100001", 1, manager, Policy()))
        ' Before sign-off, persons and templates can be edited while countersigning is disabled.
        Assert.True(f.AddPNR.Enabled AndAlso f.cmdUebernahme.Enabled AndAlso Not f.chkAbgezeichnet.Enabled)

        Ui.Answering({DialogResult.OK}, Sub() f.chkQuittierung.Checked = True)
        ' Signing off stores True with user id 1, and the label shows the name Administrator.
        Assert.Equal({"True|1"}, Db.Rows("select quittiert, quittiertvon from t_brandschutzbuch_vb_datum where autoid = 1"))
        Assert.Equal("Administrator", f.lbQuittiert.Text)
        ' Once the date is signed off, adding persons, saving and adding events are locked.
        Assert.False(f.AddPNR.Enabled OrElse f.cmdSave.Enabled OrElse f.cmdAddVeranstaltung.Enabled)
        Ui.Answering({DialogResult.OK}, Sub() f.chkAbgezeichnet.Checked = True)
        ' Countersigning becomes possible after sign-off and stores True with id 1.
        Assert.Equal({"True|1"}, Db.Rows("select abgezeichnet, abgezeichnetvon from t_brandschutzbuch_vb_datum where autoid = 1"))

        Dim other = Ui.Shown(New FVBEingabe(ds, "2026", "100001", 2, manager, Policy()))
        ' Date 2 was signed off by user 2, so its form opens locked, with the box ticked and the
        ' name Kollegin shown.
        Assert.Equal("Kollegin", other.lbQuittiert.Text)
        Assert.True(other.chkQuittierung.Checked)
        Assert.False(other.AddPNR.Enabled OrElse other.cmdSave.Enabled OrElse other.cmdUebernahme.Enabled)
    End Sub

    <Fact>
    Public Sub EventTabsSaveReloadAndDeleteTheirDetails()
        Dim ds = Db.Fresh()
        Persons()
        Db.Exec("insert into t_fm_lookup (bereich, subbereich, name, display_name, value_str) values ('Brandschutz', 'Veranstaltungsbuch', 'Art', 'Theater', 'Theater')")
        Db.Exec("insert into t_brandschutzbuch_vb_datum (datum, jahr, rkvid) values ('2026-12-15', '2026', '100001')")
        Db.Exec("insert into t_brandschutzbuch_vb_personen (datumrefid, pnr) values (1, '0000002'), (1, '0000003')")
        Db.Exec("insert into t_brandschutzbuch_vb_vorlagen (vorlagenname, pnr) values ('PNR_Arzt', '0000004')")
        Dim f = Ui.Shown(New FVBEingabe(ds, "2026", "100001", 1, Ui.ShowMain().PlugInManager, Policy()))
        f.tbVeranstaltung.Text = "Abendvorstellung"
        f.cmdAddVeranstaltung.PerformClick()
        ' DoEvents lets the new tab and its detail control be built before they are read.
        Application.DoEvents()
        Dim d = CType(f.TabControl1.TabPages(0).Controls(0), ucVeranstaltungsbuchDetail)
        d.ComboLookupValueArt.SelValue = "Theater"
        d.tbBeginn.Text = "19:30"
        d.tbEnde.Text = "22:00"
        ' 0000003 is among the persons of date 1, and 0000004 is the person of the PNR_Arzt
        ' template.
        d.cmbP1.SelectedValue = "0000003"
        d.cmbArzt.SelectedValue = "0000004"
        d.tbBesucher.Text = "350"
        Ui.Answering({DialogResult.OK}, Sub() d.cmdSave.PerformClick())
        ' Persons are stored by pnr, and the art by its display value.
        Assert.Equal({"Abendvorstellung|Theater|19:30|22:00|0000003|0000004|350"}, Db.Rows("select beschreibung, art, beginn, ende, pers1, meddienst, besucher from t_brandschutzbuch_vb_abnahmen"))

        Application.DoEvents()
        ' The detail control is fetched again after the save; the tab is named after the event,
        ' and persons appear by ident.
        d = CType(f.TabControl1.TabPages(0).Controls(0), ucVeranstaltungsbuchDetail)
        Assert.Equal({"Abendvorstellung", "Theater", "KHuber", "EMaier"}, {f.TabControl1.TabPages(0).Text, d.ComboLookupValueArt.SelValue, d.cmbP1.Text, d.cmbArzt.Text})
        ' With art cleared, a second form on date 1 still loads the visitor count, so a missing
        ' art does not stop the details from loading.
        Db.Exec("update t_brandschutzbuch_vb_abnahmen set art = null")
        Dim withoutArt = Ui.Shown(New FVBEingabe(ds, "2026", "100001", 1, Ui.ShowMain().PlugInManager, Policy()))
        Assert.Equal("350", CType(withoutArt.TabControl1.TabPages(0).Controls(0), ucVeranstaltungsbuchDetail).tbBesucher.Text)
        withoutArt.Close()
        ' The documents title joins property 100001 with 1.
        Assert.Equal({"Dokumente - 100001-1"}, Ui.Answering({DialogResult.Cancel}, Sub() Ui.Raise(d.lbDokumente, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(d.lbDokumente.Links(0)))))
        ' A value added in the lookup window appears in the art combo.
        Ui.Answering({Ui.AddLookupValue("Lesung")}, Sub() Ui.Raise(d.pbVergleich, "OnClick"))
        Assert.Contains("Lesung", Ui.All(Of ComboBox)(d.ComboLookupValueArt).First().Items.Cast(Of Object).Select(Function(o) o.ToString()))

        ' Deleting the event removes both its row and its tab.
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() d.cmnuVeranstaltungDel.PerformClick())
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_vb_abnahmen"))
        Assert.Equal(0, f.TabControl1.TabPages.Count)
    End Sub
#End Region

End Class
