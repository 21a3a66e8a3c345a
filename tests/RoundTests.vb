' V5 and M13: inspection rounds (ucRundgang, FRundgangedit), their defects (FRundgangMangel), pictures and camera
' (FWebCam), and the lookups of the defects (FLookup from the main list's admin menu).
Imports System.Reflection

Public Class RoundTests

    ''' <summary>A round of property 100001 in logbook 1 of this year; returns its id.</summary>
    Private Shared Function AddRound(wann As Date, Optional text As String = "Rundgang") As Integer
        Return CInt(Db.Value("insert into t_brandschutzbuch_rundgang (rkv_id, jahr, brandbuchid, art, beschreibung, rundgangvonwem, rundgangwann, dauer, dauermin) values ('100001', @p0, 1, 'Begehung', @p1, 'Administrator', @p2, 1, 30) returning autoid", Now.Year.ToString, text, wann))
    End Function

    ''' <summary>The round view as the logbook opens it for a "rundgang" line of property 100001 (object "000").</summary>
    Private Shared Function ShowRounds(ds As TORTERIODataSource) As ucRundgang
        Dim brs = Ui.ShowMain()
        Dim view As New ucRundgang(ds, "1", Now.Year.ToString, "100001", brs.PlugInManager, "000") With {.Dock = DockStyle.Fill}
        brs.Controls.Add(view)
        view.BringToFront()
        Application.DoEvents()
        Return view
    End Function

    ''' <summary>Runs a grid's (private) CellContentClick handler for a cell, as a click on it does.</summary>
    Private Shared Sub ClickCell(owner As Object, handler As String, grid As DataGridView, column As String, row As Integer)
        owner.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(owner, {grid, New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
    End Sub

    ''' <summary>Runs trigger; the first modal dialog of type T it opens is handed to handle (which closes it).</summary>
    Private Shared Sub OnDialog(Of T As Form)(handle As Action(Of T), trigger As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   handle(f)
                               End Sub
        timer.Start()
        Try
            trigger()
        Finally
            timer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RoundListShowsCountsFiltersSelectionAndDeletes()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Dim thisMonth = New Date(Now.Year, Now.Month, 1)
        Dim r1 = AddRound(thisMonth, "Erster")
        AddRound(thisMonth.AddYears(-1), "Vorjahr")
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, behoben) values (@p0, false), (@p0, true)", r1)
        Db.Exec("insert into ixdoc (id, name, path, ext, rkvid) values (7, 'foto', '', 'png', @p0)", "100001-000-" & r1)
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id) values (7, 1460, 15, @p0)", "100001-000-" & r1)

        Dim view = ShowRounds(ds)
        Dim grid = view.dgRundgang
        Assert.Equal({"Erster"}, Ui.Column(grid, "beschreibung"))
        Dim row = grid.Rows(0).DataBoundItem
        Assert.Equal({"2", "1", "1"}, {row("cntVorhanden").ToString(), row("cntBehoben").ToString(), row("bilder").ToString()})

        view.chkFilter.Checked = False
        Assert.Equal({"Vorjahr", "Erster"}, Ui.Column(grid, "beschreibung"))
        Assert.Equal("2", view.lbRundgangAlle.Text)

        view.AlleAuswählenToolStripMenuItem.PerformClick()
        Assert.Equal({"1", "1"}, Ui.Column(grid, "report"))
        view.AuswahlUmkehrenToolStripMenuItem.PerformClick()
        Assert.Equal({"0", "0"}, Ui.Column(grid, "report"))
        view.DiesesMonatWählenToolStripMenuItem.PerformClick()
        Assert.Equal({"0", "1"}, Ui.Column(grid, "report"))
        view.KeineAuswählenToolStripMenuItem.PerformClick()
        Assert.Equal({"0", "0"}, Ui.Column(grid, "report"))

        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() ClickCell(view, "dgRundgang_CellContentClick", grid, "colDelete", 1))
        Assert.Equal({"Vorjahr"}, Ui.Column(grid, "beschreibung"))
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_rundgangmangel"))
    End Sub

    <Fact>
    Public Sub NewRoundTakesOverOpenDefectsOfTheLastRoundAndIsEdited()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Dim last = AddRound(Now.Date, "Erster")
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, beschreibung, behoben) values (@p0, 'offen', false), (@p0, 'behoben', true), (@p0, 'neu', null)", last)
        Dim view = ShowRounds(ds)
        PropertyService.Set("RKVView.Brandschutzmanagement.BSB.NeuerRundgangMangelUebernehmenVonLetzten", True)
        Try
            OnDialog(Of FRundgangedit)(Sub(f)
                                           f.tbBeschreibung.Text = "Zweiter"
                                           Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
                                           f.cmdClose.PerformClick()
                                       End Sub, Sub() view.cmdAdd.PerformClick())
        Finally
            PropertyService.Set("RKVView.Brandschutzmanagement.BSB.NeuerRundgangMangelUebernehmenVonLetzten", False)
        End Try

        Assert.Equal({"Erster", "Zweiter"}, Ui.Column(view.dgRundgang, "beschreibung"))
        Dim second = CInt(view.dgRundgang.Rows(1).DataBoundItem("autoid"))
        Assert.Equal("neu;offen", Db.Value("select string_agg(m.beschreibung::text, ';' order by m.beschreibung) from t_brandschutzbuch_rundgangmangeluebernahme u join t_brandschutzbuch_rundgangmangel m on m.autoid = u.mangelid where u.vonrundgangid = @p0 and u.nachrundgangid = @p1", last, second))
        Dim defects As New FRundgangMangel(ds, second, "100001")
        defects.Show()
        Assert.Equal({"Von Rundgang übernommen", "Von Rundgang übernommen"}, Ui.Column(defects.dgMangel, "statustext"))
        defects.Close()

        OnDialog(Of FRundgangedit)(Sub(f)
                                       Assert.Equal("Zweiter", f.tbBeschreibung.Text)
                                       f.tbKommentar.Text = "geändert"
                                       Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
                                       f.cmdClose.PerformClick()
                                   End Sub, Sub() ClickCell(view, "dgRundgang_CellContentClick", view.dgRundgang, "colEdit", 1))
        Assert.Equal("geändert", view.dgRundgang.Rows(1).DataBoundItem("kommentar").ToString())
    End Sub

End Class
