' V1, V2, V3, V6: the views of a logbook line (officers sheet, plans, drills, external inspections) as the logbook
' creates them for the line's type, and the training records dialog the officers sheet opens.
Imports TORTERIO.PlugInLib

Public Class ViewsTests

    Private Shared ReadOnly Jahr As String = CStr(Now.Year)

    ''' <summary>Property 100001 with its entry "000" (made as the plug-in makes one) and the main list shown.</summary>
    Private Shared Function Ds() As TORTERIODataSource
        Db.Fresh()
        Db.AddProperty("100001")
        Db.Exec(Dblayer.GetSQLBrandschutzeintrag(Nothing, "100001", "000"))
        Ui.ShowMain()
        Return XMLProject.ActiveProject.DefaultDataSource
    End Function

    ''' <summary>The view shown in a window, as the logbook shows it in its lower panel.</summary>
    Private Shared Function Shown(Of T As Control)(view As T) As T
        Dim f As New Form With {.Size = New Size(1300, 800)}
        view.Dock = DockStyle.Fill
        f.Controls.Add(view)
        f.Show()
        Application.DoEvents()
        Return view
    End Function

    ''' <summary>A click on a grid cell as the grid reports it (CellClick, then CellContentClick).</summary>
    Private Shared Sub ClickCell(dgv As DataGridView, column As String, row As Integer)
        Dim args As New DataGridViewCellEventArgs(dgv.Columns(column).Index, row)
        For Each raise In {"OnCellClick", "OnCellContentClick"}
            GetType(DataGridView).GetMethod(raise, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dgv, {args})
        Next
    End Sub

    ''' <summary>The values of one column of a grid's bound rows (the new-row line left out).</summary>
    Private Shared Function Column(dgv As DataGridView, name As String) As List(Of String)
        Return dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)(name).ToString()).ToList()
    End Function

    Private Shared Function NewDrill(ds As TORTERIODataSource, text As String, performed As Date) As ucUebung
        Dim uc = Shown(New ucUebung(ds, 1, Jahr, PlugInManager.Instance, "100001"))
        uc.tbBeschreibung.Text = text
        uc.DateTimePicker1.Value = performed
        uc.chkBrandschutz.Checked = True
        Return uc
    End Function

    <Fact>
    Public Sub DrillIsRecordedListedSetInactiveAndDeleted()
        Dim ds = ViewsTests.Ds()
        Dim uc = NewDrill(ds, "Alarmübung Ost", Now)
        uc.tbDauerStunden.Value = 1
        uc.tbDauerMinuten.Value = 30

        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal({"Alarmübung Ost"}, Column(uc.dguebung, "beschreibung"))
        Assert.Equal("Alarmübung" & vbNewLine, Column(uc.dguebung, "art")(0))
        Assert.Equal("Anzahl: 1", uc.lbAnzahl.Text)
        Assert.Equal("1h 30min", Column(uc.dguebung, "dauer")(0))

        Ui.Answering({DialogResult.Yes}, Sub() ClickCell(uc.dguebung, "colInaktiv", 0))
        Assert.Empty(Column(uc.dguebung, "beschreibung"))
        uc.chkInaktiv.Checked = True
        Assert.Equal({"Alarmübung Ost"}, Column(uc.dguebung, "beschreibung"))

        Ui.Answering({DialogResult.Yes}, Sub() ClickCell(uc.dguebung, "colDelete", 0))
        Assert.Equal(0L, Db.Value("select count(*) from t_brandschutzbuch_uebung"))
    End Sub

    <Fact>
    Public Sub DrillMoreThanAMonthBackNeedsThePolicy()
        Dim ds = ViewsTests.Ds()
        Dim uc = NewDrill(ds, "Räumung", Now.AddMonths(-2))
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())
        Assert.Equal({"Räumung"}, Column(uc.dguebung, "beschreibung"))

        Db.Exec("delete from t_security_policy where objectname = 'BrandschutzBuch2MonateZurueck'")
        Ui.ShowMain()
        uc = NewDrill(ds, "Unterweisung", Now.AddDays(-25))
        Ui.Answering({DialogResult.Yes}, Sub() uc.cmdSave.PerformClick())
        uc = NewDrill(ds, "Alarm", Now.AddMonths(-1).AddDays(-1))
        Dim seen = Ui.Answering({DialogResult.Yes, DialogResult.OK}, Sub() uc.cmdSave.PerformClick())

        Assert.Equal(2, seen.Count)
        Assert.Equal({"Räumung", "Unterweisung"}, Column(uc.dguebung, "beschreibung"))
    End Sub

End Class
