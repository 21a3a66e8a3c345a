' B1-B4, B6: the logbook of a property/object and year (ucBrandschutzbuch), its template, norms, groups and the
' supervisor's sign-off.
Imports System.Reflection

Public Class LogbookTests

    ''' <summary>Runs action; each modal window it opens gets the next step (run after the window shows).</summary>
    Private Shared Sub Modal(steps As Action(Of Form)(), action As Action)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not known.Contains(f) AndAlso f.Modal AndAlso f.Visible Then
                                           known.Add(f)
                                           Dim [step] = If(seen.Count < steps.Length, steps(seen.Count), Answer(DialogResult.Cancel))
                                           Dim msg = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           seen.Add(f.Text & ": " & If(msg Is Nothing, "", msg.GetValue(f)))
                                           f.BeginInvoke(Sub()
                                                             Try
                                                                 [step](f)
                                                             Catch ex As Exception
                                                                 seen.Add(ex.ToString())
                                                                 f.DialogResult = DialogResult.Cancel
                                                             End Try
                                                         End Sub)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Assert.True(steps.Length = seen.Count, String.Join(" / ", seen))
    End Sub

    Private Shared Function Answer(result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>A click on a grid cell as the grid raises it (CellClick and CellContentClick).</summary>
    Private Shared Sub ClickCell(dg As DataGridView, column As String, row As Integer)
        Dim e As New DataGridViewCellEventArgs(dg.Columns(column).Index, row)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dg, {e})
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dg, {e})
    End Sub

    ''' <summary>A cell typed in by the user, who then leaves the row (the grid commits it to the bound table).</summary>
    Private Shared Sub Type(dg As DataGridView, row As Integer, column As String, value As Object)
        dg.Rows(row).Cells(column).Value = value
        dg.FindForm().BindingContext(dg.DataSource).EndCurrentEdit()
    End Sub

    Private Shared Function Rows(sql As String, ParamArray values() As Object) As List(Of String)
        Dim result As New List(Of String)
        Using conn As New Npgsql.NpgsqlConnection(Db.ConnectionString)
            conn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(sql, conn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        result.Add(String.Join("|", Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetValue(i).ToString())))
                    End While
                End Using
            End Using
        End Using
        Return result
    End Function

    Private Shared Sub AddTemplate()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, brandnr, brandtyp, docanzahl, brandeintrag, link, sortierung) values " &
                "('DRARALIO_DEF', '1', 'doc', 3, 'Pläne', '', 100), ('DRARALIO_DEF', '2', 'eigen', 0, 'Eigenkontrollen', '', 200)")
    End Sub

    ''' <summary>The main list with the property's entry; its "Brandschutzbuch" cell clicked; the modal windows get the steps.</summary>
    Private Shared Function OpenLogbook(ParamArray steps As Action(Of Form)()) As ucBrandschutzbuch
        Dim brs = Ui.ShowMain()
        Modal(steps, Sub() ClickCell(brs.dgBrand, brs.colBrandschutzbuch.Name, 0))
        Return brs.panMain.Controls.OfType(Of ucBrandschutzbuch)().Single()
    End Function

    ''' <summary>FBSBAnlegen answered with one of its choices.</summary>
    Private Shared Function Choose(choice As Func(Of FBSBAnlegen, RadioButton)) As Action(Of Form)
        Return Sub(f)
                   choice(CType(f, FBSBAnlegen)).Checked = True
                   CType(f, FBSBAnlegen).cmdWeiter.PerformClick()
               End Sub
    End Function

    ''' <summary>Property 100001 with its entry, the template (document, self-inspection and link lines).</summary>
    Private Shared Function Setup() As TORTERIODataSource
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '000')")
        AddTemplate()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, brandnr, brandtyp, docanzahl, brandeintrag, link, sortierung) values ('DRARALIO_DEF', '3', 'link', 0, 'Begehung', 'http://intra/begehung?a=1', 300)")
        Return ds
    End Function

    Private Shared ReadOnly ThisYear As String = Now.Year.ToString()
    Private Shared ReadOnly LastYear As String = (Now.Year - 1).ToString()

    ' ---------------------------------------------------------------------------------------------------------
    ' B1: opening the logbook, years, new / copy / delete
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub YearComparedWithAnEmptyOrQuotedYearReadsItAsANumber()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandnr, sortierung) values ('100001', '2026', '1', 1)")

        Dim none As DataTable = Nothing
        Assert.Empty(Ui.Answering({DialogResult.OK}, Sub() none = Dblayer.GetBrandschutzbuecher(ds, "100001", "")))
        Assert.Equal(0, none.Rows.Count)
        Assert.Equal(1, Dblayer.GetBrandschutzbuecher(ds, "100001", "2026").Rows.Count)
    End Sub

    ''' <summary>Last year's logbook 7 of 100001: self-inspection 1 (March, June, one person) with an open and a fixed defect.</summary>
    Private Shared Sub AddLastYearsLogbook()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, sortierung, defid) values ('100001', @p0, 7, '2', 'eigen', 'Eigenkontrollen', 200, 2)", LastYear)
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (autoid, norm) values (1, 'TRVB')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (autoid, obergruppenname, normrefid, sortierung) values (1, 'Fluchtwege', 1, 1)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, brandbuchid, jahr, obergrpid, inhalt, zielsetzung, hinweis, sortierung, kontrollejahr) values ('100001', 7, @p0, 1, 'Türen frei', '', '', 1, 2)", LastYear)
        Db.Exec("insert into t_fm_termine (bereich, tername, terkategorie, zuid, zuidtext) values ('BrandschutzBuch', 'Brandschutzbuch', 'Eigenkontrolle-März', 1, '100001'), ('BrandschutzBuch', 'Brandschutzbuch', 'Eigenkontrolle-Juni', 1, '100001')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleperson (rkvid, jahr, eigenkontrolleid, pnr) values ('100001', @p0, 1, '0000001')", LastYear)
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollemangel (eigenkontrolleid, jahr, bemerkung, ismangel, behoben) values (1, @p0, 'Keil', true, false), (1, @p0, 'Schild', true, true)", LastYear)
    End Sub

    ' ---------------------------------------------------------------------------------------------------------
    ' B2: the template editor and pushing an entry into the logbooks
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub TemplateEditorAddsChangesAndDeletesEntries()
        Dim ds = Db.Fresh()
        AddTemplate()
        Dim f As New FDefEdit(ds, Nothing)
        f.Show()

        f.tbBrandeintrag.Text = "Löschanlagen"
        Modal({Answer(DialogResult.OK)}, Sub() f.cmdAdd.PerformClick())
        Type(f.dgDefinitionen, 2, "colBrandNr", "3")
        Type(f.dgDefinitionen, 2, "colTypen", "doc")
        Assert.True(f.cmdSave.Enabled)
        Modal({Answer(DialogResult.OK)}, Sub() f.cmdSave.PerformClick())
        Modal({Answer(DialogResult.Yes)}, Sub() ClickCell(f.dgDefinitionen, "colDelete", 0))

        Assert.Equal({"2|eigen|200", "3|doc|300"}, Rows("select brandnr, brandtyp, sortierung from t_brandschutzbuch order by sortierung"))
        f.Close()
    End Sub

    <Fact>
    Public Sub TemplateEntryIsPushedIntoAllLogbooksOrOnePropertyAndYear()
        Dim ds = Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager")
        AddTemplate()
        Dim year As String = Now.Year.ToString()
        Db.Exec("insert into t_brandschutzbuch (rkv_id, jahr, brandbuch, brandnr, brandtyp, brandeintrag, sortierung, defid) values " &
                "('100001', @p0, 1, '1', 'doc', 'Alt', 100, 1), ('100002', @p0, 2, '1', 'doc', 'Alt', 100, 1), ('100002', '2020', 3, '1', 'doc', 'Alt', 100, 1)", year)
        Db.Exec("update t_brandschutzbuch set brandeintrag = 'Pläne neu', docanzahl = 5 where autoid = 1")
        Dim f As New FDefEdit(ds, Nothing)
        f.Show()
        Dim push = Function(all As Boolean) As Action(Of Form)
                       Return Sub(a)
                                  Dim abg = CType(a, fDefAbgleich)
                                  abg.RadioButton1.Checked = all
                                  abg.RadioButton2.Checked = Not all
                                  abg.cbLieg.SelectedValue = "100002"
                                  abg.cmdSave.PerformClick()
                                  abg.Close()
                              End Sub
                   End Function

        Modal({push(False), Answer(DialogResult.OK)}, Sub() ClickCell(f.dgDefinitionen, "colImg", 0))
        Assert.Equal({"100001|Alt|", "100002|Pläne neu|5", "100002|Alt|"}, Rows("select rkv_id, brandeintrag, docanzahl from t_brandschutzbuch where brandnr = '1' and rkv_id <> 'DRARALIO_DEF' order by brandbuch"))

        Modal({push(True), Answer(DialogResult.OK)}, Sub() ClickCell(f.dgDefinitionen, "colImg", 1))
        Assert.Equal({"100001|1", "100002|2", "100002|3"}, Rows("select rkv_id, brandbuch from t_brandschutzbuch where brandnr = '2' and rkv_id <> 'DRARALIO_DEF' order by brandbuch"))
        f.Close()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------
    ' B3: norms and self-inspection groups
    ' ---------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub NormsAndGroupsAreAddedChangedAndDeleted()
        Dim ds = Db.Fresh()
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
        Modal({addNorms}, Sub() f.cmdOgrpAdd.PerformClick())
        f.cbNorm.SelectedValue = CInt(Db.Value("select autoid from t_brandschutzbuch_eigenkontrollenormen where norm = 'TRVB'"))

        For Each name In {"Fluchtwege", "Löscher"}
            f.tbKurz.Text = name
            f.cmdAdd.PerformClick()
        Next
        Dim i As Integer = Ui.Column(f.dgObergruppen, "obergruppenname").IndexOf("Fluchtwege")
        Type(f.dgObergruppen, i, "colSortierung", 5)
        Modal({Answer(DialogResult.OK)}, Sub() f.cmdSave.PerformClick())
        Modal({Answer(DialogResult.Yes), Answer(DialogResult.OK)}, Sub() ClickCell(f.dgObergruppen, "colDelete", 1 - i))

        Assert.Equal({"TRVB|Fluchtwege|5"}, Rows("select n.norm, g.obergruppenname, g.sortierung from t_brandschutzbuch_eigenkontrolleobergruppen g join t_brandschutzbuch_eigenkontrollenormen n on n.autoid = g.normrefid"))
        Assert.Equal(2L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrollenormen"))
        f.Close()
    End Sub

    <Fact>
    Public Sub NormOrGroupStillInUseIsNotDeleted()
        Dim ds = Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_eigenkontrollenormen (autoid, norm) values (1, 'TRVB'), (2, 'Alt')")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolleobergruppen (autoid, obergruppenname, normrefid, sortierung) values (1, 'Fluchtwege', 1, 1)")
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (rkv_id, jahr, obergrpid, inhalt) values ('100001', '2026', 1, 'Türen frei')")
        Dim groups As New FOgrpEdit(ds)
        groups.Show()
        groups.cbNorm.SelectedValue = 1
        Dim norms As New FNormEdit(ds)
        norms.Show()

        Dim refused = Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() ClickCell(groups.dgObergruppen, "colDelete", 0))
        refused.AddRange(Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() ClickCell(norms.dgNorm, "colDelete", 1)))
        Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() ClickCell(norms.dgNorm, "colDelete", 0))

        Assert.Equal(4, refused.Count)
        Assert.Equal({"TRVB"}, Rows("select norm from t_brandschutzbuch_eigenkontrollenormen"))
        Assert.Equal(1L, Db.Value("select count(*) from t_brandschutzbuch_eigenkontrolleobergruppen"))
        groups.Close()
        norms.Close()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------
    ' B4: the supervisor's quarterly sign-off
    ' ---------------------------------------------------------------------------------------------------------

    ' ---------------------------------------------------------------------------------------------------------
    ' B6: responsible persons, documents of a line
    ' ---------------------------------------------------------------------------------------------------------

End Class
