' V4, M12, M15, M16: self-inspections of a logbook (grid, months, persons, protocol, definitions, hours), the
' templates for ticked objects, the deep link from the session and the global search.
Imports TORTERIO.PlugInLib

Public Class SelfInspectionTests

    ''' <summary>A logbook (brandbuch 1) of property 100001 for the year with the self-inspections Feuerlöscher (1) and Notausgänge (2).</summary>
    Private Shared Sub AddSelfInspections(jahr As String)
        Db.AddProperty("100001")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000')")
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, sortierung) values ('100001', @p0, 1, '1', 'eigen', 'Eigenkontrollen', 1)", jahr)
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (norm) values ('TRVB O 120')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (obergruppenname, normrefid, sortierung) values ('Löschmittel', 1, 1)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, brandbuchid, jahr, obergrpid, inhalt, zielsetzung, sortierung) values " &
                "('100001', 1, @p0, 1, 'Feuerlöscher', 'Griffbereit', 1), ('100001', 1, @p0, 1, 'Notausgänge', 'Frei', 2)", jahr)
    End Sub

    ''' <summary>A due month of a self-inspection, as the date store keeps it.</summary>
    Private Shared Sub AddDueMonth(eigenkontrolleId As Integer, monat As String)
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('BrandschutzBuch', 'Brandschutzbuch', @p0, @p1, '100001')", "Eigenkontrolle-" & monat, eigenkontrolleId)
    End Sub

    ''' <summary>The self-inspections view as the logbook creates it for its "eigen" line, shown in a window.</summary>
    Private Shared Function ShowSelfInspections(jahr As String) As ucEigenkontrolle
        Dim uc As New ucEigenkontrolle(XMLProject.ActiveProject.DefaultDataSource, 1, jahr, "100001", PlugInManager.Instance, "000") With {.Dock = DockStyle.Fill}
        Dim f As New Form With {.Size = New Size(1400, 800)}
        f.Controls.Add(uc)
        f.Show()
        Application.DoEvents()
        Return uc
    End Function

    <Fact>
    Public Sub GridShowsDueAndDoneMonths()
        Db.Fresh()
        AddSelfInspections("2026")
        AddDueMonth(1, "Jänner")
        AddDueMonth(1, "Dezember")
        Db.Exec("update t_brandschutzbuch_eigenkontrolle set jan = true where autoid = 1")
        Ui.ShowMain()

        Dim uc = ShowSelfInspections("2026")

        Dim row = CType(uc.dgEigenkontrolleEingabe.Rows(0).DataBoundItem, DataRowView)
        Assert.Equal({"Feuerlöscher", "Notausgänge"}, Ui.Column(uc.dgEigenkontrolleEingabe, "inhalt"))
        Assert.Equal("Brandschutzbuch", row("BerJan").ToString())
        Assert.Equal("Brandschutzbuch", row("BerDez").ToString())
        Assert.True(IsDBNull(row("BerFeb")))
        Assert.True(CBool(row("jan")))
    End Sub

    <Fact>
    Public Sub SearchWindowFindsOpenAndOverdueSelfInspections()
        Db.Fresh()
        AddSelfInspections((Now.Year - 1).ToString)
        AddDueMonth(1, "Jänner")
        AddDueMonth(2, "Februar")
        Db.Exec("update t_brandschutzbuch_eigenkontrolle set jan = true where autoid = 1")
        BrandschutzSearchProvider.Instance = Nothing ' registered once per process, as at a fresh start
        Ui.ShowMain()
        Dim search As New Start.SearchWindow()
        search.Show()
        Dim find = Function(name As String, value As String) As List(Of String)
                       For Each input In search.Inputs.Values
                           input.Text = ""
                       Next
                       search.Inputs.First(Function(e) e.Key.Name = name).Value.Text = value
                       search.RunSearch()
                       Return search.Result.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Inhalt").Value.ToString()).ToList()
                   End Function

        Assert.Equal({"Notausgänge"}, find("offen", "Ja"))
        Assert.Equal({"Feuerlöscher"}, find("offen", "Nein"))
        Assert.Equal({"Notausgänge"}, find("Ueberfaellig", "Ja"))
        Assert.Equal({"Feuerlöscher", "Notausgänge"}, find("Objekttyp", "bü"))
        Db.Exec("update t_brandschutzbuch_eigenkontrolle set jahr = @p0 where autoid = 2", (Now.Year + 1).ToString)
        Assert.Empty(find("Ueberfaellig", "Ja"))
        Assert.Equal({"Notausgänge"}, find("vonJahr", "$NACHJAHR$"))
    End Sub

End Class
