' Handles the print menu of BRSMain. Most handlers build an FReports window on the "BRANDDirekt"
' reports, using the shared connection and the current user's name. They add SQL parameters and
' ReportParameter values taken from the menu's year, month and staff combo boxes, then show the
' window and run the report. Several handlers first query t_brandschutzbuch_rundgang themselves to
' total round durations into a time string for the report. One handler instead rewrites ZuIDText
' values in T_FM_TERMINE, and one opens a history dialog; every handler but the history one routes
' exceptions to LogHandler.ShowError.
Imports System.Data.OleDb

Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL.GACCEnums

Imports TORTERIO.BLL
Imports TORTERIO.XMLStructure.Main
Imports TORTERIO.XMLStructure.Tabellen
Imports TORTERIO.PlugInLib
Imports Microsoft.Reporting.WinForms

Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC


    Private Sub GesamtuebersichtBrandschutzbuchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuBSBUebersicht.Click

        Try
            ' The same fixed one-entry array is passed as the rows argument by every report
            ' handler in this file.
            Dim _lrows As String() = {"000000-000-000"}
            ' Arguments in order: reports folder, report set, rows, the shared connection, an
            ' empty string, the current user's name, and window style and screen output. Every
            ' report handler here uses this same call.
            Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
            _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
            ' If no year is selected, SelectedItem is Nothing and ToString throws; the Catch below
            ' shows that as an error and no report opens.
            _freport.SQLParameters.Add("@jahr", Me.cmnuCmbJahr.SelectedItem.ToString)
            'Ende Rundgangzeit in Stunden ermitteln
            Dim _zeitstring As String = ""
            ' Minutes per round are dauer*60+dauermin, e.g. dauer 2 and dauermin 15 give 135.
            ' Because of isnull, a year without rounds sums to 0, so one numeric row comes back
            ' and no DBNull check is needed before CSng. Quotes in the year are doubled so the
            ' value stays inside the string literal.
            Dim _tmpsqlquery As String = "select isnull(sum(dauer*60+dauermin),0) as gesmin from t_brandschutzbuch_rundgang where jahr='" & Me.cmnuCmbJahr.SelectedItem.ToString.Replace("'", "''") & "'"
            Dim dt As DataTable = m_datasource.RunQuery(_tmpsqlquery)
            If dt.Rows.Count > 0 Then
                ' minToTime turns the summed minutes into the display string; if no row came back,
                ' _zeitstring stays empty and the report gets an empty parameter.
                _zeitstring = TORTERIO.BLL.FMCommon.minToTime(CSng(dt.Rows(0).Item("gesmin")), True)
            End If

            _freport.ReportParameters.Add(New ReportParameter("RundgangZeitInStunden", _zeitstring))

            _freport.ReportParameters.Add(New ReportParameter("Jahr", Me.cmnuCmbJahr.SelectedItem.ToString))

            ' Called after the report-specific parameters are added and before SelectedReport is
            ' set; the handler for all round defects is the only report handler here that skips
            ' it.
            Dblayer.LoadParameterReportEmailTel(m_datasource, _freport)

            ' SelectedReport picks the report inside the set; SelectReportEnabled is set to False
            ' right after it in every handler here.
            _freport.SelectedReport = "Gesamtübersicht Brandschutzbuch"
            _freport.SelectReportEnabled = False
            ' The window is shown before RunReport, so the report runs in a window that is already
            ' visible.
            _freport.Show()
            _freport.RunReport()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Ausführen des Berichts " & vbCrLf & ex.Message, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Report for one staff member: the member's buildings are found first, then both the SQL
    ''' parameters and the time total are restricted to them.
    ''' </summary>
    Private Sub cmnuPrintMitarbeiter_Click(sender As Object, e As EventArgs) Handles cmnuPrintMitarbeiter.Click
        Try
            Dim _sql As String
            ' LIKE '%value%' is a substring match on BRAND_BEAUF, so any object whose field
            ' contains the selected value anywhere counts. Convert.ToString turns a Nothing
            ' SelectedValue into an empty string, which matches every object with a non-null
            ' BRAND_BEAUF.
            _sql = "select distinct liegid " & _
                     " from t_objekt where BRAND_BEAUF like '%" & Convert.ToString(Me.cmnuCmbMitarbeiter.ComboBox.SelectedValue).Replace("'", "''") & "%'"
            Dim _dt As DataTable
            _dt = m_datasource.RunQuery(_sql)

            'Liegenschaften 
            Dim _selliegids As String = ""
            For Each row As DataRow In _dt.Rows
                ' Builds a quoted, comma-separated list: ids 123456 and 654321 give
                ' '123456','654321', and TrimEnd then removes the final comma. With no rows the
                ' list stays empty.
                _selliegids = _selliegids & ("'" & row("liegid") & "',")
            Next
            _selliegids = _selliegids.TrimEnd(",")
            Dim _lrows As String() = {"000000-000-000"}
            Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
            _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
            _freport.SQLParameters.Add("@jahr", Me.cmnuCmbJahr.SelectedItem.ToString)
            ' @Lids receives the whole quoted list as one string, and it is empty when the staff
            ' member has no buildings.
            _freport.SQLParameters.Add("@Lids", _selliegids)
            'Ende Rundgangzeit in Stunden ermitteln
            Dim _zeitstring As String = ""
            ' left(rkv_id,6) compares the first six characters of each round's id with the
            ' building ids. An empty list is replaced by NULL because "in ()" is not valid SQL; in
            ' (NULL) matches no row, so the sum comes back NULL.
            _sql = "select sum(dauer*60+dauermin) as gesmin from t_brandschutzbuch_rundgang where jahr='" & Me.cmnuCmbJahr.SelectedItem.ToString.Replace("'", "''") & "' and left(rkv_id,6) in (" & If(_selliegids = "", "NULL", _selliegids) & ") "
            Dim _dt1 As DataTable = m_datasource.RunQuery(_sql)
            ' Without isnull in this query, a missing total arrives as DBNull. The check keeps
            ' CSng from failing on it and leaves _zeitstring empty.
            If _dt1.Rows.Count > 0 AndAlso Not IsDBNull(_dt1.Rows(0).Item("gesmin")) Then
                _zeitstring = TORTERIO.BLL.FMCommon.minToTime(CSng(_dt1.Rows(0).Item("gesmin")), True)
            End If

            _freport.ReportParameters.Add(New ReportParameter("RundgangZeitInStunden", _zeitstring))

            _freport.ReportParameters.Add(New ReportParameter("Jahr", Me.cmnuCmbJahr.SelectedItem.ToString))
            ' The query above filtered on the combo box's SelectedValue, while the report shows
            ' its display Text.
            _freport.ReportParameters.Add(New ReportParameter("Mitarbeiter", Me.cmnuCmbMitarbeiter.ComboBox.Text))

            Dblayer.LoadParameterReportEmailTel(m_datasource, _freport)

            _freport.SelectedReport = "Gesamtübersicht Brandschutzbuch Mitarbeiter"
            _freport.SelectReportEnabled = False
            _freport.Show()
            _freport.RunReport()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Ausführen Berichts(Mitarbeiter) " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Monthly report. The month combo box items are read by column name (abk, Monatnr, Monat), so
    ''' each selected item must expose those fields.
    ''' </summary>
    Private Sub cmnuPrintMonatsbericht_Click(sender As Object, e As EventArgs) Handles cmnuPrintMonatsbericht.Click
        Try
            Dim _lrows As String() = {"000000-000-000"}
            Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
            _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
            _freport.SQLParameters.Add("@jahr", Me.cmnuCmbJahr.SelectedItem.ToString)
            ' @monat gets the abk field and @monnr the month number, both from the same selected
            ' item.
            _freport.SQLParameters.Add("@monat", Me.cmnuMonatsAuswahl.SelectedItem("abk"))
            _freport.SQLParameters.Add("@monnr", Me.cmnuMonatsAuswahl.SelectedItem("Monatnr"))

            'Ende Rundgangzeit in Stunden ermitteln
            Dim _zeitstring As String = ""
            ' Restricts the year's rounds to the month of rundgangwann. Monatnr is appended
            ' unquoted, so it must be a plain number, e.g. 3 for March.
            Dim _tmpsqlquery As String = "select sum(dauer*60+dauermin) as gesmin from t_brandschutzbuch_rundgang where jahr='" & Me.cmnuCmbJahr.SelectedItem.ToString.Replace("'", "''") & "' " & _
                " and month(rundgangwann)=" & Me.cmnuMonatsAuswahl.SelectedItem("Monatnr")
            Dim dt As DataTable = m_datasource.RunQuery(_tmpsqlquery)
            ' Same DBNull guard as the staff report: a month with no rounds sums to NULL and
            ' leaves the time string empty.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0).Item("gesmin")) Then
                _zeitstring = TORTERIO.BLL.FMCommon.minToTime(CSng(dt.Rows(0).Item("gesmin")), True)
            End If

            _freport.ReportParameters.Add(New ReportParameter("RundgangZeitInStunden", _zeitstring))
            _freport.ReportParameters.Add(New ReportParameter("Jahr", Me.cmnuCmbJahr.SelectedItem.ToString))
            _freport.ReportParameters.Add(New ReportParameter("Monat", Me.cmnuMonatsAuswahl.SelectedItem("Monat").ToString))
            Dblayer.LoadParameterReportEmailTel(m_datasource, _freport)
            _freport.SelectedReport = "Gesamtübersicht Brandschutzbuch(Monat)"
            _freport.SelectReportEnabled = False
            _freport.Show()
            _freport.RunReport()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Ausführen des Berichts(Monat) " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Defect totals for the selected year. No time total is computed here, and UpdateReportDataset
    ''' is subscribed to the report's data set event.
    ''' </summary>
    Private Sub cmnuBSBRundgangMangelSumme_Click(sender As Object, e As EventArgs) Handles cmnuBSBRundgangMangelSumme.Click
        Try
            Dim _lrows As String() = {"000000-000-000"}
            Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
            _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
            _freport.SQLParameters.Add("@jahr", Me.cmnuCmbJahr.SelectedItem.ToString)
            Dblayer.LoadParameterReportEmailTel(m_datasource, _freport)
            _freport.SelectedReport = "Alle Mängel (Summe)"
            _freport.SelectReportEnabled = False

            ' Attached before Show and RunReport, so the handler is in place when the report runs.
            ' Each click builds a new FReports, so the handler is attached only to that window.
            AddHandler _freport.UpdateReportDataSetEvent, AddressOf UpdateReportDataset

            _freport.Show()
            _freport.RunReport()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Ausführen des Berichts " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Maintenance action, not a report. After a Yes answer it replaces six-character ZuIDText
    ''' values of self-check appointments with the rkv_id of the t_brandschutzbuch_eigenkontrolle
    ''' row whose autoid equals zuid.
    ''' </summary>
    Private Sub BrandschutzbuchEigenkontrollenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrandschutzbuchEigenkontrollenToolStripMenuItem.Click
        Try
            Dim _answer = MsgBox("Wollen Sie die RKV_IDs für die Eigenkontrollen(in der t_fm_termine) neu setzen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If _answer = MsgBoxResult.Yes Then

                Dim _sql As String
                ' Picks each distinct pair of six-character ZuIDText and zuid among
                ' Brandschutzbuch appointments whose category starts with Eigenkontrolle-.
                _sql = "select distinct ZuIDText,zuid from T_FM_TERMINE" & vbCrLf
                _sql &= "where Bereich='Brandschutzbuch'" & vbCrLf
                _sql &= "and len(ZuIDText) = 6" & vbCrLf
                _sql &= "and TerKategorie like 'Eigenkontrolle-%'" & vbCrLf
                _sql &= "order by ZuIDText" & vbCrLf

                Dim _dt As DataTable
                _dt = m_datasource.RunQuery(_sql)

                For Each row As DataRow In _dt.Rows
                    ' zuid is inserted without quotes, so it is compared as a number against
                    ' autoid.
                    _sql = "select  rkv_id from t_brandschutzbuch_eigenkontrolle where autoid=" & row("zuid")
                    Dim _dtzuid As DataTable
                    _dtzuid = m_datasource.RunQuery(_sql)
                    ' Pairs with no matching self-check row are skipped and keep their old
                    ' ZuIDText.
                    If _dtzuid.Rows.Count > 0 Then
                        Dim _row As DataRow = _dtzuid.Rows.Item(0)
                        ' The update repeats the selection's filters plus the zuid and ZuIDText
                        ' prefix, so only the rows of this one pair change. A new value that is
                        ' not six characters long drops out of the len filter, so a later run
                        ' leaves those rows alone.
                        _sql = "update t_fm_termine set zuidtext='" & _row("rkv_id") & "'" & vbCrLf
                        _sql &= "where Bereich='Brandschutzbuch'" & vbCrLf
                        _sql &= "and len(ZuIDText) = 6" & vbCrLf
                        _sql &= "and TerKategorie like 'Eigenkontrolle-%'" & vbCrLf
                        _sql &= "and zuid=" & row("zuid") & vbCrLf
                        _sql &= "and zuidtext like '" & row("zuidtext") & "%'"
                        m_datasource.ExcecuteNonQuery(_sql)
                    End If
                Next
                ' Shown whenever the loop finishes, also when no row was updated. An exception
                ' mid-loop skips this message, and updates already executed are not undone here.
                MsgBox("Erfoglreich", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Abgleich der Daten " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lists all round defects with no year: unlike the other reports, no SQL parameters are added
    ''' and LoadParameterReportEmailTel is not called.
    ''' </summary>
    Private Sub cmnuAlleRundgangmängel_Click(sender As Object, e As EventArgs) Handles cmnuAlleRundgangmaengel.Click
        Try
            Dim _lrows As String() = {"000000-000-000"}
            Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
            _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
            _freport.SelectedReport = "Alle Mängel (Rundgang)"
            _freport.SelectReportEnabled = False

            AddHandler _freport.UpdateReportDataSetEvent, AddressOf UpdateReportDataset

            _freport.Show()
            _freport.RunReport()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Ausführen des Berichts " & vbCrLf & ex.Message, ex)
        End Try


    End Sub

    ''' <summary>
    ''' The plug-in's icon for its dialogs, made once: Icon.FromHandle does not own the handle that
    ''' GetHicon makes, so one handle made per dialog would never be freed.
    ''' </summary>
    Friend Shared ReadOnly DialogIcon As Icon = Icon.FromHandle(My.Resources.PlugInIcon.GetHicon)

    ''' <summary>
    ''' Opens the data history dialog modally, centred on its parent. Using disposes the dialog once
    ''' it closes, while the shared DialogIcon is reused on every opening.
    ''' </summary>
    Private Sub cmnuHistorie_Click(sender As Object, e As EventArgs) Handles cmnuHistorie.Click
        Using _histfr As New FDatenHistorie(Me.m_datasource)
            _histfr.StartPosition = FormStartPosition.CenterParent
            _histfr.Icon = DialogIcon
            _histfr.ShowDialog()
        End Using
    End Sub

    Private Sub cmnQuartal1_Click(sender As Object, e As EventArgs) Handles cmnQuartal1.Click
        Try

            ' An empty result leads to the message in the Else branch, and no report window is
            ' created.
            Dim _selrkvids As String = GetSelLiegIDsForReport()
            If _selrkvids <> String.Empty Then
                Dim _lrows As String() = {"000000-000-000"}
                Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
                _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
                _freport.SQLParameters.Add("@jahr", Me.cmnuCmbJahr.SelectedItem.ToString)

                _freport.ReportParameters.Add(New ReportParameter("Jahr", Me.cmnuCmbJahr.SelectedItem.ToString))

                _freport.SQLParameters.Add("@quartal", "1")
                ' @selrkvids takes the whole selection as one string.
                _freport.SQLParameters.Add("@selrkvids", _selrkvids)
                ' Flags for all twelve months are always set; here only January to March are True.
                _freport.ReportParameters.Add(New ReportParameter("ShowJan", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowFeb", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowMar", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowApr", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowMai", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowJun", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowJul", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowAug", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowSep", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowOkt", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowNov", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowDez", False))

                ' @filter is SQL condition text, not a value: it keeps rows where any of the
                ' quarter's month columns equals 1.
                _freport.SQLParameters.Add("@filter", "jan=1 or feb=1 or mar=1")
                ' LiegObjAdresse is the fixed text BSBAdresse in all three quarter reports.
                _freport.ReportParameters.Add(New ReportParameter("LiegObjAdresse", "BSBAdresse"))
                Dblayer.LoadParameterReportEmailTel(m_datasource, _freport)
                ' The quarter reports attach UpdateReportDatasetFuerQuartalsbericht rather than
                ' UpdateReportDataset, and do so before RunReport.
                AddHandler _freport.UpdateReportDataSetEvent, AddressOf UpdateReportDatasetFuerQuartalsbericht
                _freport.SelectedReport = "Quartalsübersicht mehrere Liegenschaften"

                _freport.SelectReportEnabled = False
                _freport.Show()
                _freport.RunReport()
            Else
                MsgBox("Bitte wählen Sie eine oder mehrere Liegenschaft aus", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Report " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Quarter 2: the same steps as quarter 1, with April to June flagged.
    ''' </summary>
    Private Sub cmnQuartal2_Click(sender As Object, e As EventArgs) Handles cmnQuartal2.Click
        Try

            Dim _selrkvids As String = GetSelLiegIDsForReport()
            If _selrkvids <> String.Empty Then
                Dim _lrows As String() = {"000000-000-000"}
                Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
                _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
                _freport.SQLParameters.Add("@jahr", Me.cmnuCmbJahr.SelectedItem.ToString)
                _freport.ReportParameters.Add(New ReportParameter("Jahr", Me.cmnuCmbJahr.SelectedItem.ToString))

                _freport.SQLParameters.Add("@quartal", "2")
                _freport.SQLParameters.Add("@selrkvids", _selrkvids)
                _freport.ReportParameters.Add(New ReportParameter("ShowJan", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowFeb", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowMar", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowApr", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowMai", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowJun", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowJul", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowAug", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowSep", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowOkt", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowNov", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowDez", False))

                ' Same form of condition as quarter 1, over the apr, mai and jun columns.
                _freport.SQLParameters.Add("@filter", "apr=1 or mai=1 or jun=1")
                _freport.ReportParameters.Add(New ReportParameter("LiegObjAdresse", "BSBAdresse"))
                Dblayer.LoadParameterReportEmailTel(m_datasource, _freport)
                AddHandler _freport.UpdateReportDataSetEvent, AddressOf UpdateReportDatasetFuerQuartalsbericht
                _freport.SelectedReport = "Quartalsübersicht mehrere Liegenschaften"

                _freport.SelectReportEnabled = False
                _freport.Show()
                _freport.RunReport()
            Else
                MsgBox("Bitte wählen Sie eine oder mehrere Liegenschaft aus", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Report " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Quarter 3: the same steps, with July to September flagged.
    ''' </summary>
    Private Sub cmnQuartal3_Click(sender As Object, e As EventArgs) Handles cmnQuartal3.Click
        Try

            Dim _selrkvids As String = GetSelLiegIDsForReport()
            If _selrkvids <> String.Empty Then

                Dim _lrows As String() = {"000000-000-000"}
                Dim _freport As New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "BRANDDirekt", _lrows, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, TORTERIO.BLL.DRARALIO.ReportWindowStyle.Window, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.Bildschirm)
                _freport.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ZVAB
                _freport.SQLParameters.Add("@jahr", Me.cmnuCmbJahr.SelectedItem.ToString)
                _freport.ReportParameters.Add(New ReportParameter("Jahr", Me.cmnuCmbJahr.SelectedItem.ToString))

                _freport.SQLParameters.Add("@quartal", "3")
                _freport.SQLParameters.Add("@selrkvids", _selrkvids)
                _freport.ReportParameters.Add(New ReportParameter("ShowJan", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowFeb", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowMar", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowApr", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowMai", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowJun", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowJul", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowAug", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowSep", True))
                _freport.ReportParameters.Add(New ReportParameter("ShowOkt", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowNov", False))
                _freport.ReportParameters.Add(New ReportParameter("ShowDez", False))

                ' Same form of condition, over the jul, aug and sep columns.
                _freport.SQLParameters.Add("@filter", "jul=1 or aug=1 or sep=1")
                _freport.ReportParameters.Add(New ReportParameter("LiegObjAdresse", "BSBAdresse"))
                Dblayer.LoadParameterReportEmailTel(m_datasource, _freport)

                AddHandler _freport.UpdateReportDataSetEvent, AddressOf UpdateReportDatasetFuerQuartalsbericht
                _freport.SelectedReport = "Quartalsübersicht mehrere Liegenschaften"

                _freport.SelectReportEnabled = False
                _freport.Show()
                _freport.RunReport()
            Else
                MsgBox("Bitte wählen Sie eine oder mehrere Liegenschaft aus", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Report " & vbCrLf & ex.Message, ex)
        End Try
    End Sub
End Class
