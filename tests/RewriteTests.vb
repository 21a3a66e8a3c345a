' The T-SQL the plug-in sends, rewritten for PostgreSQL: each rule through a Dblayer query that needs it.
Public Class RewriteTests

    <Fact>
    Public Sub TopInSubqueryTakesTheLatestDateWithNullsLast()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch (autoid, rkv_id, brandnr, sortierung) values (7, 'DRARALIO_DEF', '1', 1)")
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandnr, sortierung) values ('100001', '2026', '1', 1)")
        Db.Exec("insert into ixdoc (id, name) values (5, 'offen'), (6, 'datiert'), (8, 'alt')")
        Db.Exec("insert into t_doc_ext (docid, rkv_id, laufzeitbis) values (5, '100001-Buch-7', null), (6, '100001-Buch-7', '2026-12-31'), (8, '100001-Buch-7', '2026-01-31')")

        Dim row = Dblayer.GetBrandschutzbuecher(ds, "100001", "2026").Rows(0)

        Assert.Equal(3, CInt(row("cntDokumente")))
        Assert.Equal(6, CInt(row("DocID")))
    End Sub

    <Fact>
    Public Sub PivotBracketNamesAndForXmlPathInTheSearchQuery()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, rkv_id, jahr, inhalt) values (3, '100001', '2026', 'Fluchtwege')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleperson (eigenkontrolleid, pnr) values (3, '0000001'), (3, '0000002')")
        Db.Exec("insert into t_fm_termine (tername, terkategorie, zuid, zuidtext) values ('Brandschutzbuch', 'Eigenkontrolle-März', 3, '100001')")

        Dim row = Dblayer.GetEigenkontrolleSearch(ds).Rows(0)

        Assert.Equal(1, CInt(row("BerMar")))
        Assert.Equal(0, CInt(row("BerJan")))
        Assert.Equal("0000001;0000002;", row("pnrs").ToString())
    End Sub

    <Fact>
    Public Sub CrossApplySplitsTheTemplatePersons()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_fms_person (pnr, ident) values ('0000002', 'Berger'), ('0000003', 'Adler')")
        Db.Exec("insert into t_brandschutzbuch_vb_vorlagen (vorlagenname, pnr) values ('PNR_Arzt', '0000002;0000003')")

        Assert.Equal({"Adler", "Berger"}, Dblayer.GetPersonenVeranstaltungsbuch(ds, "PNR_Arzt").Rows.Cast(Of DataRow).Select(Function(r) r("ident").ToString()))
    End Sub

    <Fact>
    Public Sub DeleteWithoutFromRemovesTheRound()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_rundgang (autoid, rkv_id) values (4, '100001'), (5, '100001')")

        Dblayer.DeleteRundgangByID(ds, 4)

        Assert.Equal(1L, Db.Value("select count(*) from t_brandschutzbuch_rundgang"))
        Assert.Null(Db.Value("select autoid from t_brandschutzbuch_rundgang where autoid = 4"))
    End Sub

    <Fact>
    Public Sub AscendingOrderPutsGroupsWithoutNormFirst()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (autoid, norm) values (1, 'TRVB')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (autoid, obergruppenname, normrefid) values (1, 'Mit Norm', 1), (2, 'Ohne Norm', null)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, obergrpid, inhalt) values ('100001', '2026', 1, 'a'), ('100001', '2026', 2, 'b')")

        Dim groups = Dblayer.GetEigenkontrollenDef(ds, 0, -1, "2026", "100001", -1).Rows.Cast(Of DataRow).Select(Function(r) r("Obergruppenname").ToString())

        Assert.Equal({"Ohne Norm", "Mit Norm"}, groups)
    End Sub

End Class
