' M1-M3: the main list of fire-safety entries, its filters and its saved layout.
Public Class MainListTests

    <Fact>
    Public Sub ListFillsWithEntriesAndDefectCounts()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000'), ('100001', '001')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, rkv_id, jahr, inhalt) values (1, '100001', @p0, 'Feuerlöscher')", Now.Year.ToString)
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollemangel (eigenkontrolleid, jahr, ismangel, behoben) values (1, @p0, true, false), (1, @p0, true, true)", Now.Year.ToString)

        Dim brs = Ui.ShowMain()

        Assert.Equal({"000", "001"}, Ui.Column(brs.dgBrand, "objekt_id"))
        Assert.Equal("2 (1)", brs.dgBrand.Rows(0).DataBoundItem("MangelCnt").ToString())
    End Sub

End Class
