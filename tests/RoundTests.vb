' Inspection rounds (ucRundgang, FRundgangedit), their defects (FRundgangMangel), pictures and camera
' (FWebCam), and the lookups of the defects (FLookup from the main list's admin menu).

Public Class RoundTests

    ''' <summary>A round of property 100001 in logbook 1 of this year; returns its id.</summary>
    Private Shared Function AddRound(wann As Date, Optional text As String = "Rundgang") As Integer
        ' The insert returns the new autoid through PostgreSQL's returning clause. Every round
        ' lasts 1 h 30 and is filed under the current year.
        Return CInt(Db.Value("insert into t_brandschutzbuch_rundgang (rkv_id, jahr, brandbuchid, art, beschreibung, rundgangvonwem, rundgangwann, dauer, dauermin) values ('100001', @p0, 1, 'Begehung', @p1, 'Administrator', @p2, 1, 30) returning autoid", Now.Year.ToString, text, wann))
    End Function

    ''' <summary>The round view as the logbook opens it for a "rundgang" line of property 100001 (object "000").</summary>
    Private Shared Function ShowRounds(ds As TORTERIODataSource) As ucRundgang
        Dim brs = Ui.ShowMain()
        ' Logbook "1", the current year, property 100001 and object "000" are the values the other
        ' tests' keys and queries assume.
        Return Ui.Shown(New ucRundgang(ds, "1", Now.Year.ToString, "100001", brs.PlugInManager, "000"))
    End Function

    <Fact>
    Public Sub RoundListShowsCountsFiltersSelectionAndDeletes()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        ' The rounds are placed this month, in another month of this year (February when it is
        ' January, else January), and one year earlier, so each filter step below drops a
        ' different round.
        Dim thisMonth = New Date(Now.Year, Now.Month, 1)
        Dim r1 = AddRound(thisMonth, "Erster")
        AddRound(New Date(Now.Year, If(Now.Month = 1, 2, 1), 1), "Anderer Monat")
        AddRound(thisMonth.AddYears(-1), "Vorjahr")
        ' Two defects of the first round, one of them fixed, give cntVorhanden 2 and cntBehoben 1.
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, behoben) values (@p0, false), (@p0, true)", r1)
        Db.Exec("insert into ixdoc (id, name, path, ext, rkvid) values (7, 'foto', '', 'png', @p0)", "100001-000-" & r1)
        ' The picture is keyed as property-object-round. This is what makes the bilder count 1.
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id) values (7, 1460, 15, @p0)", "100001-000-" & r1)

        Dim view = ShowRounds(ds)
        Dim grid = view.dgRundgang
        Dim shown = Function() String.Join(",", Ui.Column(grid, "beschreibung").OrderBy(Function(x) x))
        Dim ticked = Function() String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.DataBoundItem("report").ToString() = "1").Select(Function(r) r.DataBoundItem("beschreibung").ToString()).OrderBy(Function(x) x))
        ' By default only this year's rounds are listed.
        Assert.Equal("Anderer Monat,Erster", shown())
        Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.DataBoundItem("autoid") = r1).DataBoundItem
        Assert.Equal({"2", "1", "1"}, {row("cntVorhanden").ToString(), row("cntBehoben").ToString(), row("bilder").ToString()})
        view.chkFilterMonat.Checked = True
        Assert.Equal("Erster", shown())
        ' Turning the year filter off lists all three rounds, and the counter shows 3.
        view.chkFilter.Checked = False
        Assert.Equal("Anderer Monat,Erster,Vorjahr", shown())
        Assert.Equal("3", view.lbRundgangAlle.Text)

        view.AlleAuswählenToolStripMenuItem.PerformClick()
        Assert.Equal("Anderer Monat,Erster,Vorjahr", ticked())
        ' Inverting a full selection leaves nothing ticked.
        view.AuswahlUmkehrenToolStripMenuItem.PerformClick()
        Assert.Equal("", ticked())
        ' Selecting this month ticks only the round dated this month.
        view.DiesesMonatWählenToolStripMenuItem.PerformClick()
        Assert.Equal("Erster", ticked())
        view.KeineAuswählenToolStripMenuItem.PerformClick()
        Assert.Equal("", ticked())

        Dim index = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.DataBoundItem("autoid") = r1).Index
        ' Deleting first asks for confirmation (Yes) and then reports success (OK).
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() Ui.ClickCell(grid, "colDelete", index))
        Assert.Equal("Anderer Monat,Vorjahr", shown())
        ' Deleting the round also removes its defects, so the count is 0.
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_rundgangmangel"))
    End Sub

    <Fact>
    Public Sub NewRoundTakesOverOpenDefectsOfTheLastRoundAndIsEdited()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Dim last = AddRound(Now.Date, "Erster")
        ' Three defects of the last round: open, fixed, and one with behoben null.
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, beschreibung, behoben) values (@p0, 'offen', false), (@p0, 'behoben', true), (@p0, 'neu', null)", last)
        Dim view = ShowRounds(ds)
        ' The take-over setting is only on while the new round is saved. Finally turns it off for
        ' later tests.
        PropertyService.Set("RKVView.Brandschutzmanagement.BSB.NeuerRundgangMangelUebernehmenVonLetzten", True)
        Try
            Ui.Dialog(Of FRundgangedit)(Sub() view.cmdAdd.PerformClick(), Sub(f)
                                                                          f.tbBeschreibung.Text = "Zweiter"
                                                                          Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
                                                                          f.cmdClose.PerformClick()
                                                                      End Sub)
        Finally
            PropertyService.Set("RKVView.Brandschutzmanagement.BSB.NeuerRundgangMangelUebernehmenVonLetzten", False)
        End Try

        Assert.Equal({"Erster", "Zweiter"}, Ui.Column(view.dgRundgang, "beschreibung"))
        Dim second = CInt(view.dgRundgang.Rows(1).DataBoundItem("autoid"))
        ' The open defect and the one with null behoben are taken over and recorded as links from
        ' the last round to the new one. The fixed defect is not.
        Assert.Equal("neu;offen", Db.Value("select string_agg(m.beschreibung::text, ';' order by m.beschreibung) from t_brandschutzbuch_rundgangmangeluebernahme u join t_brandschutzbuch_rundgangmangel m on m.autoid = u.mangelid where u.vonrundgangid = @p0 and u.nachrundgangid = @p1", last, second))
        Dim defects As New FRundgangMangel(ds, second, "100001")
        defects.Show()
        ' Both taken-over defects show this status text in the new round's defect list.
        Assert.Equal({"Von Rundgang übernommen", "Von Rundgang übernommen"}, Ui.Column(defects.dgMangel, "statustext"))
        defects.Close()

        Ui.Dialog(Of FRundgangedit)(Sub() Ui.ClickCell(view.dgRundgang, "colEdit", 1), Sub(f)
                                                                                       Assert.Equal("Zweiter", f.tbBeschreibung.Text)
                                                                                       f.tbKommentar.Text = "geändert"
                                                                                       Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
                                                                                       f.cmdClose.PerformClick()
                                                                                   End Sub)
        ' The edited comment reaches the round view's bound row after saving.
        Assert.Equal("geändert", view.dgRundgang.Rows(1).DataBoundItem("kommentar").ToString())
    End Sub

    <Fact>
    Public Sub CameraPhotoIsFiledAsPictureOfTheRoundAndShownAsThumbnail()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Dim round = AddRound(Now.Date)
        Dim view = ShowRounds(ds)
        ' Without any picture, the thumbnail column stays hidden.
        Assert.False(view.dgRundgang.Columns("colImg1").Visible)

        Ui.Dialog(Of FWebCam)(Sub() Ui.ClickCell(view.dgRundgang, "colKamera", 0), Sub(f)
                                                                                 Dim started = Now
                                                                                 ' The loop waits up to five seconds for a camera
                                                                                 ' frame, pumping messages so the frame can arrive,
                                                                                 ' and then takes the photo.
                                                                                 While f.PictureBox1.Image Is Nothing AndAlso (Now - started).TotalSeconds < 5
                                                                                     Application.DoEvents()
                                                                                 End While
                                                                                 f.cmdCreatePhoto.PerformClick()
                                                                             End Sub)

        ' The photo is stored as a document with binary data, category 1460 and wid 15, keyed
        ' property-object-round.
        Assert.Equal(1L, Db.Value("select count(*) from t_doc_ext e join t_doc_bin b on b.docid = e.docid where e.categoryid = 1460 and e.wid = 15 and e.rkv_id = @p0", "100001-000-" & round))
        Assert.Equal("1", view.dgRundgang.Rows(0).DataBoundItem("bilder").ToString())
        Assert.True(view.dgRundgang.Columns("colImg1").Visible)
        Assert.IsAssignableFrom(Of Image)(view.dgRundgang.Rows(0).Cells("colImg1").Value)
        ' The row is made taller than the thumbnail it shows.
        Assert.True(view.dgRundgang.Rows(0).Height > CType(view.dgRundgang.Rows(0).Cells("colImg1").Value, Image).Height)

        Ui.Dialog(Of TORTERIO.BLL.DRARALIO.FDoc)(Sub() Ui.ClickCell(view.dgRundgang, "colBilderUpload", 0), Sub(f) Assert.Single(Ui.Column(Ui.All(Of DataGridView)(f).Single(), "name")))
        ' Reopening the camera lists the photo already filed for the round.
        Dim cam = Ui.Dialog(Of FWebCam)(Sub() Ui.ClickCell(view.dgRundgang, "colKamera", 0), Sub(f) f.cmdClose.PerformClick())
        Assert.Equal(1, cam.FlowLayoutPanel1.Controls.OfType(Of PictureBox).Count(Function(p) p.Image IsNot Nothing))
    End Sub

    <Fact>
    Public Sub AdminItemsEditTheDefectLookupsThatTheDefectsOffer()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Dim round = AddRound(Now.Date)
        Dim brs = Ui.ShowMain()
        For Each item In {brs.cmnuRundgangmangelArt, brs.cmnuKlassifizierung}
            ' Each admin item opens the lookup dialog, and the helper adds a value there named
            ' after the item.
            Ui.Dialog(Of FLookup)(Sub() item.PerformClick(), Ui.AddLookupValue(item.Name))
        Next

        Dim defects = ShowDefects(ds, round)
        ' Each combo column bound to the given field is fed a table whose first value_str must be
        ' the value added through that item.
        Dim offered = Function(field As String) CType(defects.dgMangel.Columns.OfType(Of DataGridViewComboBoxColumn).Single(Function(c) c.DataPropertyName = field).DataSource, DataTable).Rows(0)("value_str").ToString()
        Assert.Equal("cmnuRundgangmangelArt", offered("Art"))
        Assert.Equal("cmnuKlassifizierung", offered("Klassifizierung"))
        defects.Close()
    End Sub

    <Fact>
    Public Sub DefectGetsResponsiblePersonAndRoomPickedAndSaved()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Db.Exec("insert into t_fms_person (pnr, ident, fnam, vnam) values ('0000002', 'MM', 'Muster', 'Max')")
        Dim round = AddRound(Now.Date)
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, beschreibung, behoben) values (@p0, 'Tür verstellt', false)", round)
        ' The display setting is only needed while the form loads, so it is reset right after
        ' Show.
        PropertyService.Set("RKVView.Core.LookupPersonenAnzeige", "PNR")
        Dim defects As New FRundgangMangel(ds, round, "100001")
        Try
            defects.Show()
        Finally
            PropertyService.Set("RKVView.Core.LookupPersonenAnzeige", "")
        End Try
        ' Picking pnr 0000002 fills the ident column with that person's ident.
        Ui.Dialog(Of FPersauswahl)(Sub() Ui.ClickCell(defects.dgMangel, "colPNR", 0), Ui.Pick("pnr", "0000002"))
        Assert.Equal("MM", defects.dgMangel.Rows(0).Cells("colVerantwortlicherIdent").Value)

        Ui.ClickCell(defects.dgMangel, "colRaum", 0)
        Dim room = Application.OpenForms.OfType(Of StandortSelector).Single()
        room.Controls.OfType(Of FlowLayoutPanel).First().Controls.OfType(Of TextBox).Single().Text = "R 1.07"
        ' The accept button takes the typed room into the defect row.
        room.AcceptButton.PerformClick()
        Save(defects)
        defects.Close()

        ' The pnr is stored with a trailing semicolon, and the room id is the typed text.
        Assert.Equal("0000002;|R 1.07", Db.Value("select concat(behebungsverantwortlicherpnr, '|', raum_id) from t_brandschutzbuch_rundgangmangel"))
    End Sub

    ''' <summary>The defects of a round as the round view opens them, in the running program (main window, plug-in manager).</summary>
    Private Shared Function ShowDefects(ds As TORTERIODataSource, round As Integer) As FRundgangMangel
        Ui.ShowMain()
        Dim defects As New FRundgangMangel(ds, round, "100001")
        defects.Show()
        Return defects
    End Function

    ''' <summary>Saves the defects as the user does: the focus leaves the grid for the Save button; the success message is answered.</summary>
    Private Shared Sub Save(defects As FRundgangMangel)
        ' Activate first so the focus changes that follow take effect on this form.
        defects.Activate()
        defects.dgMangel.Focus()
        defects.cmdSave.Focus()
        Ui.Answering({DialogResult.OK}, Sub() defects.cmdSave.PerformClick())
    End Sub

    <Fact>
    Public Sub DefectIsAddedAndItsDeadlineExtendedByES1ThenES2WithReminderThenReset()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Dim round = AddRound(Now.Date)
        Db.Exec("insert into t_fms_person (pnr, ident, fnam, vnam, email) values ('0000002', 'MM', 'Muster', 'Max', 'max@example.org')")
        ' This lookup entry is what the responsible-person combo box offers.
        Db.Exec("insert into t_fm_lookup (bereich, subbereich, name, display_name, value_str) values ('Brandschutz', 'Rundgangmangel', 'Behebungsverantwortlicher', 'Muster Max', '0000002')")
        Dim defects = ShowDefects(ds, round)
        defects.tbBeschreibung.Text = "Tür verstellt"
        defects.cmdAdd.PerformClick()
        Assert.Equal({"Tür verstellt"}, Ui.Column(defects.dgMangel, "beschreibung"))

        Dim row As DataRowView = defects.dgMangel.Rows(0).DataBoundItem
        row("klassifizierung") = "leicht"
        row("behebungsfrist") = New Date(2025, 3, 1)
        defects.dgMangel.CurrentCell = defects.dgMangel.Rows(0).Cells("colVerantwortlicher")
        defects.dgMangel.BeginEdit(True)
        ' Index 1 picks the lookup entry; the cell then shows its display name.
        CType(defects.dgMangel.EditingControl, ComboBox).SelectedIndex = 1
        defects.dgMangel.EndEdit()
        Assert.Equal("Muster Max", defects.dgMangel.Rows(0).Cells("colVerantwortlicher").FormattedValue)
        Ui.ClickCell(defects.dgMangel, "colES1", 0)
        ' A second ES1 click leaves the deadline where the first one set it, moving 2025-03-01 to
        ' 2025-03-31. ES2 then moves it on to 2025-04-30.
        Ui.ClickCell(defects.dgMangel, "colES1", 0)
        Assert.Equal(New Date(2025, 3, 31), row("behebungsfrist"))
        Ui.ClickCell(defects.dgMangel, "colES2", 0)
        Save(defects)

        Dim id = CInt(row("autoid"))
        Assert.Equal("t|t|2025-04-30", Db.Value("select concat(es1, '|', es2, '|', behebungsfrist) from t_brandschutzbuch_rundgangmangel"))
        ' Saving creates a reminder at the final deadline, keyed by the defect id and
        ' "property-round".
        Assert.Equal(New Date(2025, 4, 30), Db.Value("select erinnerungsdt from t_fm_termine where bereich = 'Brandschutzbuch' and terkategorie = 'Rundgang' and zuid = @p0 and zuidtext = @p1", id, "100001-" & round))
        Assert.Equal("0000002", Db.Value("select behebungsverantwortlicher from t_brandschutzbuch_rundgangmangel").ToString())
        ' Saving also queues one event for the defect with the responsible person's e-mail address
        ' in its parameters, at status 30 or below.
        Assert.Equal(1L, Db.Value("select count(*) from t_pm_evroot where subbereich = 'Rundgang' and eventsenderid = @p0 and statusnum <= 30 and params::text like '%<Email1>max@example.org</Email1>%'", id.ToString()))

        ' Removing ES1 clears only es1 and keeps es2.
        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(defects.dgMangel, "colDelES1", 0))
        Assert.Equal("|t", Db.Value("select concat(es1, '|', es2) from t_brandschutzbuch_rundgangmangel"))
        defects.Close()
    End Sub

    <Fact>
    Public Sub WorkOrderOfADefectIsClosedWhenTheDefectIsFixedThenDocumentsAndDelete()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Dim round = AddRound(Now.Date)
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, beschreibung, behoben) values (@p0, 'Tür verstellt', false)", round)
        Dim defects = ShowDefects(ds, round)

        ' Creating a work order answers one message and leaves the order at status 10.
        Ui.Answering({DialogResult.OK}, Sub() Ui.ClickCell(defects.dgMangel, "colCreateAuftrag", 0))
        Dim order = Db.Value("select auftragid from atv_auftrag_zuw_typed where assign_type = 'Brandschutzrundgangmangel'")
        Assert.Equal(10, CInt(Db.Value("select statusnum from t_pm_evroot where id = @p0", order)))

        Dim row As DataRowView = defects.dgMangel.Rows(0).DataBoundItem
        row("behebungsverantwortlicher") = "0000001"
        Ui.ClickCell(defects.dgMangel, "colBehoben", 0)
        Save(defects)
        ' Marking the defect fixed and saving raises the order's status to 200.
        Assert.Equal(200, CInt(Db.Value("select statusnum from t_pm_evroot where id = @p0", order)))

        ' The document dialog's caption names the key property-object-defect.
        Assert.Equal("Dokumente - 100001-000-" & row("autoid").ToString(), Ui.Dialog(Of TORTERIO.BLL.DRARALIO.FDoc)(Sub() Ui.ClickCell(defects.dgMangel, "colDokumente", 0)).Text)

        Ui.Answering({DialogResult.Yes}, Sub() Ui.ClickCell(defects.dgMangel, "colDelete", 0))
        Assert.Equal(0, defects.dgMangel.Rows.Count)
        ' Deleting the defect removes both the grid row and the database row.
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_rundgangmangel"))
        defects.Close()
    End Sub

End Class
