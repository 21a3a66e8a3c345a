' M4, M6, M7, M10, M11, M14: adding and deleting entries, the overview of coming dates, the change history and the
' admin items of the main list.
Imports System.Globalization
Imports System.Reflection

Public Class MainAdminTests
    Implements IDisposable

    Private ReadOnly m_Culture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ' The start runs in the users' German locale; the overview and the history write dates into their SQL in it.
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-AT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = m_Culture
    End Sub

    ''' <summary>A click on the content of a grid cell, as the grid raises it.</summary>
    Private Shared Sub ClickCell(grid As DataGridView, column As String, row As Integer)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
    End Sub

    ''' <summary>A click on an item of a context menu, as the menu reports it.</summary>
    Private Shared Sub ClickItem(menu As ToolStrip, item As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {New ToolStripItemClickedEventArgs(item)})
    End Sub

    Private Shared Function RowOf(grid As DataGridView, liegId As String, objId As String) As Integer
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.DataBoundItem("liegid").ToString() = liegId AndAlso r.DataBoundItem("objekt_id").ToString() = objId).Index
    End Function

    ''' <summary>
    ''' Runs open, which shows a dialog of type T modally; once it shows, runs inside on it and closes it. Another window
    ''' left open for a second (an error message, not answered by Ui.Answering) is answered and fails the test.
    ''' </summary>
    Private Shared Sub InDialog(Of T As Form)(open As Action, inside As Action(Of T))
        Dim failure As Exception = Nothing
        Dim seen As New Dictionary(Of Form, Date)
        Dim watch As New Timer With {.Interval = 100}
        AddHandler watch.Tick, Sub()
                                   For Each other In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible AndAlso Not TypeOf x Is T).ToList()
                                       If Not seen.ContainsKey(other) Then seen(other) = Now
                                       If (Now - seen(other)).TotalSeconds < 1 Then Continue For
                                       failure = New Exception("Unexpected window: " & other.Text)
                                       other.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        Dim run As New Timer With {.Interval = 50}
        AddHandler run.Tick, Sub()
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 If f Is Nothing Then Return
                                 run.Stop()
                                 Try
                                     inside(f)
                                 Catch ex As Exception
                                     If failure Is Nothing Then failure = ex
                                 End Try
                                 f.Close()
                             End Sub
        watch.Start()
        run.Start()
        open()
        watch.Dispose()
        run.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    <Fact>
    Public Sub AddPicksAnObjectWithoutEntryAndTheListShowsTheNewEntry()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager Nord")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '001')")
        Dim brs = Ui.ShowMain()

        ClickItem(brs.cmnuBrs, brs.add_brandschutz)
        Dim pick = brs.panMain.Controls.OfType(Of BrsAuswahl)().Single()
        Assert.Equal({"100001-000", "100002-000", "100002-001"}, pick.dgLiegenschaft.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("colLiegID").Value & "-" & r.Cells("colOBJID").Value))
        pick.txtFilter.Text = "Lager"
        Assert.Equal(2, pick.dgLiegenschaft.Rows.Count)
        ' The edit view (WPF) is asked for and can't open here: one message, then the list again.
        Dim shown = Ui.Answering({DialogResult.OK}, Sub() ClickCell(pick.dgLiegenschaft, "colAuswahl", 1))

        Assert.Equal({"Fehler"}, shown)
        Assert.Equal(1L, Db.Value("select count(*) from t_brandschutz where liegid = '100002' and objekt_id = '001'"))
        Assert.True(brs.panBrand.Visible)
        Assert.Equal({"100001", "100002"}, Ui.Column(brs.dgBrand, "liegid"))
    End Sub

    <Fact>
    Public Sub MissingPropertyEntriesAreListedTickedAndCreated()
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Lager Nord")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id) values ('100001', '001'), ('100002', '000'), ('100002', '001')")
        Dim brs = Ui.ShowMain()
        Dim listed As List(Of String) = Nothing, left As Integer = -1

        InDialog(Of FFehlendeObjIDsAnlegen)(Sub() brs.cmnuFehlendeLiegenschaften.PerformClick(),
                                            Sub(f)
                                                listed = Ui.Column(f.dgFehlende, "liegid")
                                                f.cmnuAlle.PerformClick()
                                                Ui.Answering({DialogResult.OK}, Sub() f.cmdSave.PerformClick())
                                                left = f.dgFehlende.Rows.Count
                                            End Sub)

        Assert.Equal({"100001"}, listed)
        Assert.Equal(0, left)
        Assert.Equal(False, Db.Value("select bs_schulung from t_brandschutz where liegid = '100001' and objekt_id = '000'"))
    End Sub

    <Fact>
    Public Sub HistoryIsFilteredByUserAndPeriodAndExportedToExcel()
        Db.Fresh()
        Db.Exec("insert into t_brandschutzbuch_eigenkontrolle (autoid, inhalt) values (7, 'Löscher prüfen')")
        Db.Exec("insert into t_brandschutzbuch_uebung (autoid, beschreibung) values (3, 'Räumung')")
        Db.Exec("insert into t_fm_changetracking (username, tablename, primarykeyvalue, type, fieldname, newvalue, updatedate) values " &
                "('mmuster@Max Muster', 'T_Brandschutzbuch_Eigenkontrolle', '7', 'U', 'Inhalt', 'Löscher prüfen', now() - interval '2 days'), " &
                "('mmuster@Max Muster', 'T_Brandschutzbuch_Uebung', '3', 'I', 'Beschreibung', 'Räumung', now() - interval '40 days'), " &
                "('eberg@Eva Berger', 'T_Brandschutzbuch_Uebung', '3', 'U', 'Beschreibung', 'Räumung', now() - interval '1 days')")
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "brandschutz_i8_historie.xls")
        IO.File.Delete(file)
        Dim brs = Ui.ShowMain()
        Dim users, entries As List(Of String), shown As List(Of String) = Nothing

        InDialog(Of FDatenHistorie)(Sub() brs.cmnuHistorie.PerformClick(),
                                    Sub(f)
                                        users = f.cmbBenutzer.Items.Cast(Of DataRowView).Select(Function(r) r("benutzername").ToString()).ToList()
                                        f.cmbBenutzer.SelectedValue = "mmuster"
                                        f.dtpVon.Value = Today.AddDays(-7)
                                        f.dtpVon.Checked = True
                                        f.cmdReload.PerformClick()
                                        entries = Ui.Column(f.dgDaten, "eintrag")
                                        f.tbFolderAusgabe.Text = file
                                        shown = Ui.Answering({DialogResult.OK}, Sub() f.cmdExcelExport.PerformClick())
                                    End Sub)

        Assert.Equal({"keine Auswahl", "Berger Eva", "Muster Max"}, users)
        Assert.Equal({"Löscher prüfen"}, entries)
        Assert.Single(shown)
        Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(IO.File.OpenRead(file)).GetSheetAt(0)
        Assert.Equal(1, sheet.LastRowNum)
        Assert.Contains("Löscher prüfen", sheet.GetRow(1).Cells.Select(Function(c) c.ToString()))
    End Sub

End Class
