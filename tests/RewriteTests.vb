' The T-SQL the plug-in sends, rewritten for PostgreSQL: each rule through a Dblayer query that needs it.
Public Class RewriteTests

    <Fact>
    Public Sub TopInSubqueryTakesTheLatestDateWithNullsLast()
        ' The fresh data source is handed to Dblayer, so its queries go through the same rewriting
        ' as the program's.
        Dim ds = Db.Fresh()
        ' Documents of this property's logbook are keyed through the definition row's autoid 7,
        ' hence the "-Buch-7" keys below.
        Db.Exec("insert into t_brandschutzbuch (autoid, rkv_id, brandnr, sortierung) values (7, 'DRARALIO_DEF', '1', 1)")
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandnr, sortierung) values ('100001', '2026', '1', 1)")
        Db.Exec("insert into ixdoc (id, name) values (5, 'offen'), (6, 'datiert'), (8, 'alt')")
        Db.Exec("insert into t_doc_ext (docid, rkv_id, laufzeitbis) values (5, '100001-Buch-7', null), (6, '100001-Buch-7', '2026-12-31'), (8, '100001-Buch-7', '2026-01-31')")

        ' Three documents with laufzeitbis null, 2026-12-31 and 2026-01-31. The rewritten TOP
        ' subquery must sort nulls last and pick the latest date, which is document 6, while the
        ' count stays 3.
        Dim row = Dblayer.GetBrandschutzbuecher(ds, "100001", "2026").Rows(0)

        Assert.Equal(3, CInt(row("cntDokumente")))
        Assert.Equal(6, CInt(row("DocID")))
        ' An empty year compares as a number too: no rows, no error message.
        Assert.Empty(Ui.Answering({}, Sub() Assert.Equal(0, Dblayer.GetBrandschutzbuecher(ds, "100001", "").Rows.Count)))
    End Sub

    <Fact>
    Public Sub AscendingOrderPutsGroupsWithoutNormFirst()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (autoid, norm) values (1, 'TRVB')")
        ' One group has a norm, the other has none (null normrefid).
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (autoid, obergruppenname, normrefid) values (1, 'Mit Norm', 1), (2, 'Ohne Norm', null)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, obergrpid, inhalt) values ('100001', '2026', 1, 'a'), ('100001', '2026', 2, 'b')")

        Dim groups = Dblayer.GetEigenkontrollenDef(ds, 0, -1, "2026", "100001", -1).Rows.Cast(Of DataRow).Select(Function(r) r("Obergruppenname").ToString())

        ' SQL Server sorts NULL first in ascending order while PostgreSQL sorts it last. So the
        ' group without a norm must still come first after the rewrite.
        Assert.Equal({"Ohne Norm", "Mit Norm"}, groups)
    End Sub

End Class
