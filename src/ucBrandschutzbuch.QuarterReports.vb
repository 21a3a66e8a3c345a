' Builds and opens a preview of the "BRANDB" fire-safety-book report for quarters 2, 3 and 4, one
' click handler per quarter. Each handler writes its quarter into the shared field
' m_ReportQuartal. It then creates a fresh FReports window and fills its SQL parameters from the
' control's fields and the year combo. Next it sets twelve month-visibility flags and chooses a
' layout, first by the stored customer setting and then by cmnBerichtAuswahl. All configuration is
' finished before Show and RunReport are called, and any exception along the way is reported
' through LogHandler instead of propagating out of the click event.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports System.ComponentModel.Design
Imports System.Drawing.Design

Imports TORTERIO.CommonUIControls.UIHelper
Imports TORTERIO.BLL.DRARALIO
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class ucBrandschutzbuch
    Inherits System.Windows.Forms.UserControl


    Private Sub cmnQuartal2_Click(sender As Object, e As EventArgs) Handles cmnQuartal2.Click
        Try
            Dim Selectedcostumer As String = ""
            ' The setting defaults to an empty string when absent, and that never equals
            ' "VELLENO". In that case the report-selection combo alone decides the layout.
            Selectedcostumer = PropertyService.Get("RKVView.Costumer", "")
            ' m_ReportQuartal is a field, not a local, so it must be set first: the SQL parameters
            ' and the "Quartal" report parameter below read it. It keeps the value 2 after this
            ' handler returns.
            m_ReportQuartal = 2

            Dim Report As FReports

            ' A one-element array is handed to FReports as its list of cost IDs. It holds the
            ' fixed literal only.
            Dim kostIDs(0) As String
            kostIDs(0) = "000000-000-000"

            Dim psFilePath As String = PlugInManager.ReportsPath

            ' Each click builds a new report window in preview mode. It runs over the same
            ' connection as m_ds and is tagged with the current user's name, so nothing from an
            ' earlier click is reused.
            Report = New FReports(psFilePath, "BRANDB", kostIDs, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Vorschau)
            Report.Filter = FReports.FilterScope.ohne_Filter
            ' These four SQL parameters are common to every layout below. The year goes in as the
            ' raw combo text without conversion.
            Report.SQLParameters.Add("@selrkvids", m_RKVID)
            Report.SQLParameters.Add("@jahr", cmnJahr.Text)
            ' The location and object IDs are joined with a hyphen. For example, m_LiegID "12" and
            ' m_ObjID "7" give "12-7".
            Report.SQLParameters.Add("@zuidtext", m_LiegID & "-" & m_ObjID)
            Report.SQLParameters.Add("@quartal", CStr(m_ReportQuartal))
            ' The closed-defects period is the quarter before the reported one. Because this
            ' handler always sets m_ReportQuartal to 2, the Else arm runs: the quarter is "1" and
            ' the year is the combo text unchanged.
            If m_ReportQuartal = 1 Then
                Dim jahr As Nullable(Of Int32) = CInt(cmnJahr.Text) - 1
                Report.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", CStr(4))
                Report.SQLParameters.Add("@AbgeschlosseneMaengelYear", CStr(jahr.Value))
            Else
                Report.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", CStr(m_ReportQuartal - 1))
                Report.SQLParameters.Add("@AbgeschlosseneMaengelYear", cmnJahr.Text)
            End If

            ' All twelve month flags are always sent, and only the three months of the quarter are
            ' True. For quarter 2 those are ShowApr, ShowMai and ShowJun.
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJan", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowFeb", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMar", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowApr", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMai", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJun", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJul", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowAug", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowSep", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowOkt", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowNov", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowDez", False))

            ' The dataset handler is attached to this new report instance before it runs. Since a
            ' fresh FReports is created per click, it is attached once per window.
            AddHandler Report.UpdateReportDataSetEvent, New UpdateReportDataSetHandler(AddressOf UpdateReportDatasetBrandschutzbuch)
            ' The VELLENO customer always gets the fixed layout, and cmnBerichtAuswahl is not
            ' consulted for it.
            If Selectedcostumer = "VELLENO" Then
                ' ParameterFuerVELLENO runs before the Quartal parameter and the layout name are
                ' set on the same report object.
                ParameterFuerVELLENO(Report)
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Quartal", CStr(m_ReportQuartal)))
                Report.SelectedReport = "Quartalsübersicht FIX"
                ' This month filter is passed to the query as plain text in the @filter SQL
                ' parameter. Every layout except "Quartalsbericht" gets it.
                Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                ' The value of m_Wirtschaftseinheit is attached as extra e-mail information for
                ' the fixed layout.
                Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
            Else
                ' In the non-VELLENO path the Quartal parameter is added once, before the layout
                ' branches, so every layout receives it. If the combo text matches none of the
                ' branches, this is the only parameter added here, and no @filter or layout is
                ' set.
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Quartal", CStr(m_ReportQuartal)))

                ' This is the only layout that takes the year and address as report parameters and
                ' an always-true "1=1" filter. Its e-mail and phone parameters come from Dblayer
                ' rather than from ParameterFuerVELLENO.
                If cmnBerichtAuswahl.Text = "Quartalsbericht" Then
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Jahr", cmnJahr.Text))
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("LiegObjAdresse", BSBAdresse))
                    Report.SQLParameters.Add("@filter", "1=1")

                    ' Called after the other parameters are added, so it extends the same report
                    ' object with data read through m_ds.
                    Dblayer.LoadParameterReportEmailTel(m_ds, Report)
                    Report.SelectedReport = "Quartalsübersicht"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Einzeln" Then
                    ' This layout also takes the VELLENO parameters. Unlike the _Hoch layouts, it
                    ' gets no CompanyDescription and no e-mail note.
                    ParameterFuerVELLENO(Report)
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Einzeln"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch" Then
                    ParameterFuerVELLENO(Report)
                    ' The company description setting defaults to an empty string. When it is
                    ' missing, the CompanyDescription parameter is sent empty rather than left
                    ' out.
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch_Alle_Offenen" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch_Alle_Offenen"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsübersicht_Hoch_Mängel_Details" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch_Mängel_Details"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                End If
            End If

            ' By this point all parameters, the dataset handler and the layout name are in place.
            ' Show and RunReport therefore work on the complete setup.
            Report.SelectReportEnabled = False
            Report.Show()
            Report.RunReport()

        Catch ex As Exception
            ' Any exception from building or running the report, including one from the parameter
            ' helpers, ends up here. It is shown with its message prefixed by "Fehler " instead of
            ' escaping the click event.
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Quarter-3 handler: it builds the same report as the quarter-2 handler and differs only in
    ''' the quarter value and the month flags.
    ''' </summary>
    Private Sub cmnQuartal3_Click(sender As Object, e As EventArgs) Handles cmnQuartal3.Click
        Try
            Dim Selectedcostumer As String = ""
            Selectedcostumer = PropertyService.Get("RKVView.Costumer", "")
            ' Setting the shared field to 3 makes the @quartal and Quartal parameters "3". It also
            ' makes the closed-defects quarter "2".
            m_ReportQuartal = 3

            Dim Report As FReports

            Dim kostIDs(0) As String
            kostIDs(0) = "000000-000-000"

            Dim psFilePath As String = PlugInManager.ReportsPath

            Report = New FReports(psFilePath, "BRANDB", kostIDs, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Vorschau)
            Report.Filter = FReports.FilterScope.ohne_Filter
            Report.SQLParameters.Add("@selrkvids", m_RKVID)
            Report.SQLParameters.Add("@jahr", cmnJahr.Text)
            Report.SQLParameters.Add("@zuidtext", m_LiegID & "-" & m_ObjID)
            Report.SQLParameters.Add("@quartal", CStr(m_ReportQuartal))
            ' With m_ReportQuartal at 3 the Else arm runs. The closed-defects parameters become
            ' quarter "2" with the year text taken directly from cmnJahr.
            If m_ReportQuartal = 1 Then
                Dim jahr As Nullable(Of Int32) = CInt(cmnJahr.Text) - 1
                Report.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", CStr(4))
                Report.SQLParameters.Add("@AbgeschlosseneMaengelYear", CStr(jahr.Value))
            Else
                Report.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", CStr(m_ReportQuartal - 1))
                Report.SQLParameters.Add("@AbgeschlosseneMaengelYear", cmnJahr.Text)
            End If

            ' For quarter 3 only ShowJul, ShowAug and ShowSep are True, and the other nine flags
            ' are False.
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJan", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowFeb", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMar", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowApr", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMai", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJun", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJul", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowAug", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowSep", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowOkt", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowNov", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowDez", False))


            ' The dataset handler is again attached to this window's own FReports instance before
            ' any layout is chosen or run.
            AddHandler Report.UpdateReportDataSetEvent, New UpdateReportDataSetHandler(AddressOf UpdateReportDatasetBrandschutzbuch)
            ' VELLENO again gets the fixed layout whatever the combo shows.
            If Selectedcostumer = "VELLENO" Then
                ParameterFuerVELLENO(Report)
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Quartal", CStr(m_ReportQuartal)))
                Report.SelectedReport = "Quartalsübersicht FIX"
                Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
            Else
                ' Added before the branches, so every non-VELLENO layout receives Quartal "3".
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Quartal", CStr(m_ReportQuartal)))

                If cmnBerichtAuswahl.Text = "Quartalsbericht" Then
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Jahr", cmnJahr.Text))
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("LiegObjAdresse", BSBAdresse))
                    ' Only the plain Quartalsbericht layout uses the always-true filter. All other
                    ' layouts get the month filter string.
                    Report.SQLParameters.Add("@filter", "1=1")

                    ' Adds the e-mail and phone parameters from the dataset. The Hoch layouts
                    ' instead read their company description from the property service.
                    Dblayer.LoadParameterReportEmailTel(m_ds, Report)
                    Report.SelectedReport = "Quartalsübersicht"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Einzeln" Then
                    ParameterFuerVELLENO(Report)
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Einzeln"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch"
                    ' The Hoch layouts and the fixed layout set the e-mail extra information,
                    ' while Quartalsbericht and Quartalsbericht_Einzeln do not.
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch_Alle_Offenen" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch_Alle_Offenen"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsübersicht_Hoch_Mängel_Details" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch_Mängel_Details"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                End If
            End If

            ' The layout is decided by the branches above before the window is shown and the
            ' report is run.
            Report.SelectReportEnabled = False
            Report.Show()
            Report.RunReport()

        Catch ex As Exception
            ' Failures are shown to the user with the exception's message prefixed by "Fehler ",
            ' as in the other quarter handlers.
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Quarter-4 handler, built the same way as the quarter-2 and quarter-3 handlers with the
    ''' quarter value and month flags changed.
    ''' </summary>
    Private Sub cmnQuartal4_Click(sender As Object, e As EventArgs) Handles cmnQuartal4.Click
        Try
            Dim Selectedcostumer As String = ""
            Selectedcostumer = PropertyService.Get("RKVView.Costumer", "")
            ' Setting the shared field to 4 yields @quartal "4" and a closed-defects quarter of
            ' "3" in the same year.
            m_ReportQuartal = 4

            Dim Report As FReports

            Dim kostIDs(0) As String
            kostIDs(0) = "000000-000-000"

            Dim psFilePath As String = PlugInManager.ReportsPath

            Report = New FReports(psFilePath, "BRANDB", kostIDs, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Vorschau)
            Report.Filter = FReports.FilterScope.ohne_Filter
            Report.SQLParameters.Add("@selrkvids", m_RKVID)
            Report.SQLParameters.Add("@jahr", cmnJahr.Text)
            Report.SQLParameters.Add("@zuidtext", m_LiegID & "-" & m_ObjID)
            Report.SQLParameters.Add("@quartal", CStr(m_ReportQuartal))
            ' m_ReportQuartal is 4 here, so the Else arm runs and computes 4 - 1 = 3 for the
            ' closed-defects quarter.
            If m_ReportQuartal = 1 Then
                Dim jahr As Nullable(Of Int32) = CInt(cmnJahr.Text) - 1
                Report.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", CStr(4))
                Report.SQLParameters.Add("@AbgeschlosseneMaengelYear", CStr(jahr.Value))
            Else
                Report.SQLParameters.Add("@AbgeschlosseneMaengelQuartal", CStr(m_ReportQuartal - 1))
                Report.SQLParameters.Add("@AbgeschlosseneMaengelYear", cmnJahr.Text)
            End If

            ' For quarter 4 only ShowOkt, ShowNov and ShowDez are True.
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJan", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowFeb", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMar", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowApr", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMai", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJun", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJul", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowAug", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowSep", False))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowOkt", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowNov", True))
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowDez", True))


            ' Each click attaches the handler to a newly created report, so the handler never
            ' stacks on a single window.
            AddHandler Report.UpdateReportDataSetEvent, New UpdateReportDataSetHandler(AddressOf UpdateReportDatasetBrandschutzbuch)
            ' VELLENO again gets the fixed layout whatever the combo shows.
            If Selectedcostumer = "VELLENO" Then
                ' For the stored customer VELLENO, the fixed layout and its parameters are used no
                ' matter what cmnBerichtAuswahl shows.
                ParameterFuerVELLENO(Report)
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Quartal", CStr(m_ReportQuartal)))
                Report.SelectedReport = "Quartalsübersicht FIX"
                Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
            Else
                ' Quartal "4" is sent to every non-VELLENO layout before the layout-specific
                ' parameters are added.
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Quartal", CStr(m_ReportQuartal)))

                If cmnBerichtAuswahl.Text = "Quartalsbericht" Then
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Jahr", cmnJahr.Text))
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("LiegObjAdresse", BSBAdresse))
                    ' The always-true "1=1" filter is applied for the plain Quartalsbericht layout
                    ' only.
                    Report.SQLParameters.Add("@filter", "1=1")

                    Dblayer.LoadParameterReportEmailTel(m_ds, Report)
                    Report.SelectedReport = "Quartalsübersicht"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Einzeln" Then
                    ParameterFuerVELLENO(Report)
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    ' Quartalsbericht_Einzeln gets the VELLENO parameters and the month filter. It
                    ' receives no CompanyDescription and no e-mail extra information.
                    Report.SelectedReport = "Quartalsübersicht_Einzeln"
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsbericht_Hoch_Alle_Offenen" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch_Alle_Offenen"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                ElseIf cmnBerichtAuswahl.Text = "Quartalsübersicht_Hoch_Mängel_Details" Then
                    ParameterFuerVELLENO(Report)
                    Dim companyname As String = PropertyService.Get("RKVView.Costumer.Description", "")
                    ' As in the other Hoch branches, the description is read from the property
                    ' service on each click, so a changed setting takes effect on the next report.
                    Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CompanyDescription", companyname))
                    Report.SQLParameters.Add("@filter", "jan=1 Or feb=1 Or mar=1 Or apr=1 Or mai=1 Or jun=1 Or jul=1 Or aug=1 Or sep=1 Or okt=1 Or nov=1 Or dez=1")
                    Report.SelectedReport = "Quartalsübersicht_Hoch_Mängel_Details"
                    Report.ZusatzinfoForEmail = m_Wirtschaftseinheit
                End If
            End If

            ' At this point the parameters, handler and layout are all set, so Show and RunReport
            ' operate on the complete configuration.
            Report.SelectReportEnabled = False
            Report.Show()
            Report.RunReport()

        Catch ex As Exception
            ' Any failure in this handler is shown through LogHandler with the "Fehler " prefix
            ' and is not rethrown.
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
        End Try
    End Sub
End Class
