' M8, M9, B5 and the print buttons of the views: the report window gets the report and the parameters computed from
' the selection, and the plug-in's dataset hooks rewrite the data of the report definitions (stubs/reports).
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib

Public Class ReportTests
    Implements IDisposable

    Public Sub New()
        PlugInManager.ReportsPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.OfType(Of FReports)().ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>The report window opened last.</summary>
    Private Shared Function Report() As FReports
        Return Application.OpenForms.OfType(Of FReports)().Last()
    End Function

    Private Shared Function Sql(r As FReports, name As String) As String
        Return Convert.ToString(r.SQLParameters.Single(Function(p) p.Key = name).Value)
    End Function

    Private Shared Function Par(r As FReports, name As String) As String
        Return String.Join("|", r.ReportParameters.Single(Function(p) p.Name = name).Values)
    End Function

    ''' <summary>Two properties (100001 with an object, 100002) with their entries and two persons.</summary>
    Private Shared Function MainWithEntries() As BRSMain
        Db.Fresh()
        Db.AddProperty("100001")
        Db.AddProperty("100002", "Nebenwerk")
        Db.Exec("update t_objekt set brand_beauf = '0001;0002', brand_vertret = '0002' where liegid = '100001'")
        Db.Exec("insert into t_fms_person (pnr, ident, fnam, vnam) values ('0001', 'Huber Anna', 'Huber', 'Anna'), ('0002', 'Maier Max', 'Maier', 'Max')")
        Db.Exec("insert into t_brandschutz (liegid, objekt_id, bs_bswart) values ('100001', '000', '0002'), ('100001', '001', null), ('100002', '000', null)")
        Return Ui.ShowMain()
    End Function

    Private Shared Sub Tick(brs As BRSMain, ParamArray rows() As Integer)
        For Each i In rows
            brs.dgBrand.Rows(i).Cells(brs.colSelect.Name).Value = True
        Next
    End Sub

    <Fact>
    Public Sub BerichteHandsTheTickedRowsAndTheHookNamesTheOfficers()
        Dim brs = MainWithEntries()
        Assert.Equal({"Brandschutzmanagement"}, Ui.Answering({DialogResult.OK}, Sub() brs.cmdReport.PerformClick()))
        Tick(brs, 0, 1)
        brs.cmdReport.PerformClick()

        Dim r = Report()
        Assert.Equal("'1','2'", Sql(r, "@ids"))
        Assert.Equal("'100001','100001'", Sql(r, "@liegids"))
        Assert.Equal(Now.Year, Sql(r, "@jahr"))
        Assert.Equal("False", Par(r, "EmailVisible"))
        r.SelectedReport = "Brandschutz Plan Beauftragter"
        r.RunReport()
        Dim rows = r.Results("FM_Brandschutz_T_Brandschutz").Rows
        Assert.Equal({"Huber Anna;Maier Max", "Maier Max", "Maier Max"}, {rows(0)("bs_beauf"), rows(0)("bs_beauf_stv"), rows(0)("bs_bswart")})
        Assert.Equal("Huber Anna;Maier Max", rows(1)("bs_beauf"))
    End Sub
End Class
