' The main list of fire-safety entries, its filters and its saved layout.
Public Class MainListTests

    <Fact>
    Public Sub ListFillsWithEntriesAndDefectCounts()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        ' Two entries for the same property; row 0 is object "000", and the counts and documents
        ' below are read from that row.
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000'), ('100001', '001')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, rkv_id, jahr, inhalt) values (1, '100001', @p0, 'Feuerlöscher')", Now.Year.ToString)
        ' Both rows are defects of check 1 for this year, one fixed and one not, so row 0 is
        ' expected to show the total 2 with 1 in brackets.
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollemangel (eigenkontrolleid, jahr, ismangel, behoben) values (1, @p0, true, false), (1, @p0, true, true)", Now.Year.ToString)
        ' The document's rkv_id ends in "-0", and row 0 is object "000"; the expected text keeps
        ' the comma written after the single name.
        Db.Exec("insert into t_doc_ext (docid, categoryid, wid, rkv_id, bezeichnung) values (1, 701, 120, '100001-Buch-0', 'Prüfbericht')")

        Dim brs = Ui.ShowMain()

        Assert.Equal({"000", "001"}, Ui.Column(brs.dgBrand, "objekt_id"))
        Assert.Equal("2 (1)", brs.dgBrand.Rows(0).DataBoundItem("MangelCnt").ToString())
        Assert.Equal("Prüfbericht,", brs.dgBrand.Rows(0).DataBoundItem("zugewJahresDokumente").ToString())

        ' This is a function rather than a value, so each call reads the checkbox cells afresh;
        ' True.Equals counts an empty or DBNull cell as unticked.
        Dim ticked = Function() brs.dgBrand.Rows.Cast(Of DataGridViewRow).Select(Function(r) True.Equals(r.Cells(brs.colSelect.Name).Value))
        Ui.Raise(brs.cmnuSelect, "OnItemClicked", New ToolStripItemClickedEventArgs(brs.mnuSelectAll))
        Assert.Equal({True, True}, ticked())
        Ui.Raise(brs.cmnuSelect, "OnItemClicked", New ToolStripItemClickedEventArgs(brs.mnuDeselectAll))
        Assert.Equal({False, False}, ticked())
    End Sub

    <Fact>
    Public Sub FilterAndInvertedFilterNarrowTheList()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000'), ('100002', '000'), ('100002', '001')")
        Dim brs = Ui.ShowMain()

        ' With the checkbox ticked, the property in the combo is left out: 100002 is chosen and
        ' only 100001 remains.
        brs.cmbLiegID.Text = "100002"
        brs.chkFilLiegID.Checked = True
        brs.cmdRefreshFilter.PerformClick()
        Assert.Equal({"100001"}, Ui.Column(brs.dgBrand, "liegid"))

        brs.chkFilLiegID.Checked = False
        ' Pressing Enter in the combo refreshes the list as the button does; with the box now
        ' unticked, only the two 100002 entries remain.
        Ui.Raise(brs.cmbLiegID, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"100002", "100002"}, Ui.Column(brs.dgBrand, "liegid"))

        ' The grid filter box holds exactly one text box; "001" narrows the two remaining rows to
        ' one.
        Ui.All(Of TextBox)(brs.DataGridFilterBox1).Single().Text = "001"
        Ui.Wait(500) ' the filter box applies the text after its delay
        Assert.Equal({"001"}, Ui.Column(brs.dgBrand, "objekt_id"))
    End Sub

    <Fact>
    Public Sub RoundDefectCountsJoinOnlyListedEntries()
        Db.Fresh()
        PropertyService.Set("RKVView.Brandschutz.ShowRundgaenge", "True")
        For Each id In {"100001", "100002", "100003"}
            Db.AddProperty(id)
            Db.Exec("insert into t_brandschutz (liegid, objekt_id) values (@p0, '000')", id)
            Db.Exec("insert into t_brandschutzbuch_rundgang (rkv_id, jahr, crdat) values (@p0, @p1, now())", id, Now.Year.ToString)
        Next
        ' Both defects belong to round 1, the round of 100001, so its count is "2 (1)"; the rounds
        ' of the other two properties have no defects.
        Db.Exec("insert into t_brandschutzbuch_rundgangmangel (refidrundgang, behoben) values (1, false), (1, true)")
        Try
            Dim brs = Ui.ShowMain()
            brs.cmbLiegID.Text = "100001"
            brs.cmdRefreshFilter.PerformClick()

            Assert.Equal({"100001"}, Ui.Column(brs.dgBrand, "liegid"))
            Assert.Equal("2 (1)", brs.dgBrand.Rows(0).DataBoundItem("countMangelRundgangOverView").ToString())
        Finally
            ' The reset sits in Finally, so later tests start with rounds hidden even when an
            ' assertion above fails.
            PropertyService.Set("RKVView.Brandschutz.ShowRundgaenge", "False")
        End Try
    End Sub

    <Fact>
    Public Sub SavedColumnLayoutIsAppliedAgain()
        Db.Fresh()
        Dim brs = Ui.ShowMain()
        ' The designed position is kept so the test can prove below that the move really changed
        ' it.
        Dim designed = brs.colWirtschaftskoerper.DisplayIndex
        brs.colWirtschaftskoerper.Width = 222
        brs.colWirtschaftskoerper.DisplayIndex = 6
        ' The index is read back from the grid, so the comparison after reopening uses the index
        ' the grid actually holds.
        Dim shownAt = brs.colWirtschaftskoerper.DisplayIndex
        Ui.Answering({DialogResult.OK}, Sub() brs.cmdSaveView.PerformClick())

        Dim again = Ui.ShowMain()

        Assert.Equal(222, again.colWirtschaftskoerper.Width)
        Assert.Equal(shownAt, again.colWirtschaftskoerper.DisplayIndex)
        ' Without this check, the equality above would also pass if nothing were saved, because
        ' the designer's index would simply come back.
        Assert.NotEqual(designed, shownAt)
    End Sub

End Class
