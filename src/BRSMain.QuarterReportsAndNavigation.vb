' Builds and opens reports for the properties ticked in the dgBrand grid, adds address rows to
' report data, opens a self-inspection entry from a session value, exports a query to Excel and
' hides grid rows by defect count. Each report handler calls GetSelLiegIDsForReport to turn the
' ticked rows into a quoted, comma-separated id list. It then creates an FReports window with the
' same base arguments, adds its SQL and report parameters, lets Dblayer add more, pins the report
' name, and shows and runs it. For the quarterly report, the window's UpdateReportDataSetEvent is
' handled by UpdateReportDatasetFuerQuartalsbericht, which returns a copy of the data with one
' extra address row per property. OnSessionValueChanged reacts to the key
' "Brand_ShowEigenkontrolle" by clicking through three nested grids in code, calling
' Application.DoEvents between steps so the controls opened by one step exist before the next
' lookup.
Imports TORTERIO
Imports TORTERIO.PlugInLib
Imports TORTERIO.SessionValueChangedEventArgs
Imports TORTERIO.Forms
Imports TORTERIO.ADGV.AdvancedDataGridView
Imports TORTERIO.Tools
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.Classes
Imports TORTERIO.Business
Imports Microsoft.Reporting.WinForms
Imports TORTERIO.BLL.VBA
Imports TORTERIO.BLL.FMLiegenschaftsLayer

Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC


    ''' <summary>
    ''' Opens the "Quartalsübersicht mehrere Liegenschaften" report for the fourth quarter of the
    ''' year chosen in cmnuCmbJahr, restricted to the ticked properties.
    ''' </summary>
    Private Sub cmnQuartal4_Click(sender As Object, e As EventArgs) Handles cmnQuartal4.Click
        Try
            Dim selrkvids As String = GetSelLiegIDsForReport()
            ' An empty list means no row is ticked, so the handler stops before any report window
            ' is created. If GetSelLiegIDsForReport fails it returns Nothing, and in VB Nothing
            ' also equals String.Empty here.
            If selrkvids = String.Empty Then
                MsgBox("Bitte wählen Sie eine oder mehrere Liegenschaft aus", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim GegebeneObjekte As String() = New String() {"000000-000-000"}
            Dim ReportPath As String = PlugInManager.ReportsPath

            ' The report handlers in this class pass the same constructor arguments; only the
            ' parameters added afterwards and SelectedReport differ.
            Dim r As FReports = New FReports(ReportPath, "BRANDDirekt", GegebeneObjekte, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Maske)
            r.Filter = FReports.FilterScope.ohneObjektFilter

            ' The year goes both to the SQL query (@jahr) and to the report itself ("Jahr"). If no
            ' year is selected, SelectedItem is Nothing, and the resulting exception is caught
            ' below and shown through LogHandler.
            r.SQLParameters.Add("@jahr", cmnuCmbJahr.SelectedItem.ToString)
            r.ReportParameters.Add(New ReportParameter("Jahr", cmnuCmbJahr.SelectedItem.ToString))
            r.SQLParameters.Add("@quartal", "4")
            r.SQLParameters.Add("@selrkvids", selrkvids)

            ' The twelve Show flags switch month columns in the report. Only October, November and
            ' December are True, which matches the @filter expression below that keeps only rows
            ' flagged in one of those months.
            r.ReportParameters.Add(New ReportParameter("ShowJan", False))
            r.ReportParameters.Add(New ReportParameter("ShowFeb", False))
            r.ReportParameters.Add(New ReportParameter("ShowMar", False))
            r.ReportParameters.Add(New ReportParameter("ShowApr", False))
            r.ReportParameters.Add(New ReportParameter("ShowMai", False))
            r.ReportParameters.Add(New ReportParameter("ShowJun", False))
            r.ReportParameters.Add(New ReportParameter("ShowJul", False))
            r.ReportParameters.Add(New ReportParameter("ShowAug", False))
            r.ReportParameters.Add(New ReportParameter("ShowSep", False))
            r.ReportParameters.Add(New ReportParameter("ShowOkt", True))
            r.ReportParameters.Add(New ReportParameter("ShowNov", True))
            r.ReportParameters.Add(New ReportParameter("ShowDez", True))
            r.SQLParameters.Add("@filter", "okt=1 or nov=1 or dez=1")

            ' Names the column that holds the address text. "BSBAdresse" does not come from the
            ' query; UpdateReportDatasetFuerQuartalsbericht adds it, so both names must stay
            ' equal.
            r.ReportParameters.Add(New ReportParameter("LiegObjAdresse", "BSBAdresse"))

            Dblayer.LoadParameterReportEmailTel(m_datasource, r)
            ' The handler is attached before RunReport so it can rewrite the loaded data. It
            ' checks the report name itself, so other reports pass through unchanged.
            AddHandler r.UpdateReportDataSetEvent, AddressOf UpdateReportDatasetFuerQuartalsbericht

            ' Fixing SelectedReport and disabling the selector keeps the window on this one
            ' report.
            r.SelectedReport = "Quartalsübersicht mehrere Liegenschaften"
            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Report " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a "BSBAdresse" column to a copy of the report data and fills it for every row. It then
    ''' appends one extra row per distinct rkv_id with unterscheidung set to "Adresse". For example,
    ''' data rows for 170038, 170038 and 120031 gain two address rows, one for 170038 and one for
    ''' 120031. The result is handed back through e.UpdatedData.
    ''' </summary>
    Private Sub UpdateReportDatasetFuerQuartalsbericht(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)
        Try
            ' Only this report is changed. For any other name, e.UpdatedData is left as it was.
            If e.ReportName = "Quartalsübersicht mehrere Liegenschaften" Then
                ' Works on a copy, so e.Data itself keeps its original columns and rows.
                e.UpdatedData = e.Data.Copy
                Dim dt As DataTable = e.UpdatedData
                ' Add with only a name creates a String column.
                dt.Columns.Add("BSBAdresse")    'Adressfeld hinzufügen
                Dim listliegenschaften As New List(Of String)
                'Adresswerte eintragen
                For Each dr As DataRow In dt.Rows
                    ' GetLiegDaten is called once per data row, with no caching, so rows of the
                    ' same property trigger the same lookup again.
                    dr("BSBAdresse") = GetLiegDaten(m_datasource, dr("rkv_id"), True, True)

                    ' The distinct ids are collected first because adding rows to dt.Rows while
                    ' looping over it with For Each would raise an InvalidOperationException. The
                    ' list keeps the order in which each id first appears.
                    If Not listliegenschaften.Contains(dr("rkv_id")) Then
                        listliegenschaften.Add(dr("rkv_id"))
                    End If
                Next

                'Datentabelle wird länger.   Pro Liegenschaft gibt es eine Zeile mit Adresse für die Darstellung im Report
                For Each liegenschaft As String In listliegenschaften
                    ' Address rows set only unterscheidung, rkv_id and BSBAdresse. All other
                    ' columns are left unset, so the report must tell these rows apart by
                    ' unterscheidung.
                    Dim dr As DataRow = dt.NewRow
                    dr("unterscheidung") = "Adresse"
                    dr("rkv_id") = liegenschaft
                    dr("BSBAdresse") = GetLiegDaten(m_datasource, dr("rkv_id"), True, True)

                    dt.Rows.Add(dr)
                Next

                ' dt is the same table already assigned to e.UpdatedData above; this line only
                ' states the result again.
                e.UpdatedData = dt



            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Report" & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same enrichment as the quarterly handler, applied only when the report is "Jahresübersicht
    ''' mehrere Liegenschaften". It adds the BSBAdresse column and appends one "Adresse" row per
    ''' distinct rkv_id.
    ''' </summary>
    Private Sub UpdateReportDatasetFuerJahresbericht(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)
        Try
            If e.ReportName = "Jahresübersicht mehrere Liegenschaften" Then
                e.UpdatedData = e.Data.Copy
                Dim dt As DataTable = e.UpdatedData
                dt.Columns.Add("BSBAdresse")    'Adressfeld hinzufügen
                Dim listliegenschaften As New List(Of String)
                'Adresswerte eintragen
                For Each dr As DataRow In dt.Rows
                    dr("BSBAdresse") = GetLiegDaten(m_datasource, dr("rkv_id"), True, True)

                    If Not listliegenschaften.Contains(dr("rkv_id")) Then
                        listliegenschaften.Add(dr("rkv_id"))
                    End If
                Next

                'Datentabelle wird länger.   Pro Liegenschaft gibt es eine Zeile mit Adresse für die Darstellung im Report
                For Each liegenschaft As String In listliegenschaften
                    Dim dr As DataRow = dt.NewRow
                    dr("unterscheidung") = "Adresse"
                    dr("rkv_id") = liegenschaft
                    dr("BSBAdresse") = GetLiegDaten(m_datasource, dr("rkv_id"), True, True)

                    dt.Rows.Add(dr)
                Next

                e.UpdatedData = dt



            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Report" & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuBSBOffeneAufJahr_Click(sender As Object, e As System.EventArgs) Handles cmnuBSBOffeneAufJahr.Click
        Try
            Dim selrkvids As String = GetSelLiegIDsForReport()
            Dim GegebeneObjekte As String() = New String() {"000000-000-000"}
            Dim ReportPath As String = PlugInManager.ReportsPath

            Dim r As FReports = New FReports(ReportPath, "BRANDDirekt", GegebeneObjekte, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Maske)
            r.Filter = FReports.FilterScope.ohneObjektFilter


            r.SQLParameters.Add("@jahr", cmnuCmbJahr.SelectedItem.ToString)
            r.SQLParameters.Add("@selrkvids", selrkvids)
            Dblayer.LoadParameterReportEmailTel(m_datasource, r)
            r.SelectedReport = "Brandschutzbuch - Offene Mängel Ausgewähltes Jahr"

            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Bericht '" & "Offenen Mängel" & "'" & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report of all defects with reminders for the chosen year. The year and selection
    ''' parameters are passed as in the open-defects handler.
    ''' </summary>
    Private Sub cmnuBSBAlleMangelErinnerungen_Click(sender As Object, e As System.EventArgs) Handles cmnuBSBAlleMangelErinnerungen.Click
        Try
            Dim selrkvids As String = GetSelLiegIDsForReport()
            Dim GegebeneObjekte As String() = New String() {"000000-000-000"}
            Dim ReportPath As String = PlugInManager.ReportsPath

            Dim r As FReports = New FReports(ReportPath, "BRANDDirekt", GegebeneObjekte, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Maske)
            r.Filter = FReports.FilterScope.ohneObjektFilter

            r.SQLParameters.Add("@jahr", cmnuCmbJahr.SelectedItem.ToString)
            r.SQLParameters.Add("@selrkvids", selrkvids)
            Dblayer.LoadParameterReportEmailTel(m_datasource, r)
            r.SelectedReport = "Brandschutzbuch - Alle Mängel mit Erinnerungen Ausgewähltes Jahr"

            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Bericht '" & "Alle Mängel mit Erinnerungen" & "'" & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' gibt die in der Grid markierten Liegenschaften RKV-IDS für Berichte als String zurück.
    ''' </summary>
    ''' <returns>Rückgabewert = z.B. "'170038','170926','1238723','120031'"</returns>
    Private Function GetSelLiegIDsForReport() As String
        Try
            Dim selrkvids As String = ""
            'Übergabe der SelLiegIDs über die Benutzeroberfläche
            For Each row As DataGridViewRow In dgBrand.Rows
                ' With Option Strict Off the cell value is compared to True directly; a cell with
                ' no value compares as False, so that row is skipped.
                If row.Cells(colSelect.Name).Value = True Then
                    If row.Cells(colObjId.Name).Value = "000" Then
                        selrkvids &= "'" & row.Cells(colLIEGID.Name).Value & "',"
                    ElseIf m_BrandschutzbuchObjektabhaengig Then
                        selrkvids &= "'" & row.Cells(colLIEGID.Name).Value & "-" & row.Cells(colObjId.Name).Value & "',"
                    Else
                        selrkvids &= "'" & row.Cells(colLIEGID.Name).Value & "',"
                    End If


                End If
            Next
            ' Removes the comma left after the last id. With no ticked rows the result stays "".
            selrkvids = selrkvids.TrimEnd(",")
            Return selrkvids
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Setzen der LiegIDs " & vbNewLine & ex.Message, ex)
        End Try
    End Function

#Region "Session"
    ''' <summary>
    ''' Expects NewValue in the form "Objekt_ID;Modul_UID;Brand_Typ". With fewer than three parts,
    ''' indexing throws, and the exception text becomes the error message shown at the end.
    ''' </summary>
    Private Sub OnSessionValueChanged(sender As Object, e As TORTERIO.SessionValueChangedEventArgs)
        Dim key As String = e.Key
        If key = "Brand_ShowEigenkontrolle" Then
            'ErrorText an dieser Stelle besetzt erzeugt eine MsgBox mit dem Text am Ende
            Dim errorText As String = Nothing

            Try
                Dim data As String() = e.NewValue.ToString.Split(";")
                Dim Objekt_ID As String = data(0)
                Dim Modul_UID As String = data(1)
                Dim Brand_Typ As String = data(2)


                Dim rkvid As String = Nothing
                Dim objid As String = "000"
                ' BrsBrandschutzbuchEnde is called before navigating. DoEvents then lets pending
                ' UI messages run so its effects are processed first.
                BrsBrandschutzbuchEnde(Nothing, New EventArgs)
                Application.DoEvents()
                ' Splits the object id by position and skips the separator at index 6. For
                ' example, "170038-001" gives rkvid "170038" and objid "001". An id of 6 to 9
                ' characters keeps objid "000", so it matches the property-level grid row.
                If Objekt_ID.Length >= 10 Then
                    rkvid = Objekt_ID.Substring(0, 6)
                    objid = Objekt_ID.Substring(7, 3)
                ElseIf Objekt_ID.Length >= 6 Then
                    rkvid = Objekt_ID.Substring(0, 6)
                End If

                If rkvid IsNot Nothing Then
                    ' Clears the filter text, the manual filter and chkFilter so the target row is
                    ' not hidden, since the search below walks dgBrand.Rows.
                    DataGridFilterBox1.SetFiltertext = ""
                    DataGridFilterBox1.ManualFilter = ""
                    Me.chkFilter.Checked = False
                    Application.DoEvents()

                    'Liegenschaft auswählen und Brandschutzbuch aufrufen
                    For Each SelectRow As DataGridViewRow In dgBrand.Rows
                        Dim SelectDataRow As DataRowView = SelectRow.DataBoundItem

                        ' LIEGID and OBJEKT_ID are compared case-insensitively. For example,
                        ' "170038-001" matches the row with LIEGID 170038 and OBJEKT_ID 001. On a
                        ' match, the colBrandschutzbuch cell click is simulated by calling the
                        ' handler directly.
                        If SelectDataRow("LIEGID").ToString.ToLower = rkvid.ToLower AndAlso SelectDataRow("OBJEKT_ID").ToString.ToLower = objid.ToLower Then
                            'Row could be found --> brandschutzbuch
                            Me.dgBrand_CellContentClick(Me.dgBrand,
                           New System.Windows.Forms.DataGridViewCellEventArgs(SelectRow.Cells(Me.colBrandschutzbuch.Name).ColumnIndex, SelectRow.Index))
                            Exit For
                        End If
                    Next
                    Application.DoEvents()

                    ' If no row matched, m_BrsBrandBuch may still be Nothing, which is reported as
                    ' "RKV-ID konnte nicht gefunden werden!".
                    If Me.m_BrsBrandBuch IsNot Nothing Then
                        'Jahresauswahlbox auf entsprechendes Jahr stellen
                        Me.m_BrsBrandBuch.cbjahr.SelectedValue = Brand_Typ
                        'GridZeile mit Typ "eigen" auswählen
                        For Each Row As DataGridViewRow In Me.m_BrsBrandBuch.dgBrandbuch.Rows
                            ' Brand_Typ was assigned to cbjahr.SelectedValue just before this
                            ' loop. The first row whose colBrandTyp is exactly "eigen"
                            ' (case-sensitive here, unlike the other lookups) is clicked through
                            ' colBrandEintrag to open the self-inspection control.
                            If Row.Cells("colBrandTyp").Value = "eigen" Then
                                Me.m_BrsBrandBuch.dgBrandbuch_CellContentClick(Me.m_BrsBrandBuch.dgBrandbuch, _
                                               New System.Windows.Forms.DataGridViewCellEventArgs(Row.Cells("colBrandEintrag").ColumnIndex, Row.Index))
                                Exit For
                            End If
                        Next
                        Application.DoEvents()

                        If Me.m_BrsBrandBuch.m_ucEigenkontrolle IsNot Nothing Then
                            'Suchvorgang nach korrekter Eigenkontrolle mit erhaltener AutoID
                            Dim eigenkontrollEintrag As DataGridViewRow = Nothing
                            For Each row As DataGridViewRow In Me.m_BrsBrandBuch.m_ucEigenkontrolle.dgEigenkontrolleEingabe.Rows
                                ' Matches Modul_UID against AutoID case-insensitively and stops at
                                ' the first hit.
                                If CType(row.DataBoundItem, DataRowView)("AutoID").ToString.ToLower = Modul_UID.ToLower Then
                                    eigenkontrollEintrag = row
                                    Exit For
                                End If
                            Next
                            If eigenkontrollEintrag IsNot Nothing Then
                                ' On a hit, the filter box is set to the entry's Inhalt trimmed of
                                ' spaces, then the row is selected and scrolled to the top of the
                                ' grid.
                                Me.m_BrsBrandBuch.m_ucEigenkontrolle.DataGridFilterBox1.SetFiltertext = eigenkontrollEintrag.DataBoundItem("Inhalt").ToString.Trim(" ")
                                eigenkontrollEintrag.Selected = True
                                Me.m_BrsBrandBuch.m_ucEigenkontrolle.dgEigenkontrolleEingabe.FirstDisplayedScrollingRowIndex = eigenkontrollEintrag.Index
                            Else
                                errorText = "Eigenkontrolle konnte nicht gefunden werden!"
                            End If
                        Else
                            errorText = "Eigenkontrollen konnten nicht gefunden werden!"
                        End If
                    Else
                        errorText = "RKV-ID konnte nicht gefunden werden!"
                    End If
                Else
                    errorText = "RKV-ID konnte nicht gefunden werden!"
                End If
            Catch ex As Exception
                ' The full exception text, including the stack trace, goes into the same message
                ' box instead of through LogHandler.
                errorText = ex.ToString
            End Try

            ' A single message box at the end covers every failure path above.
            If errorText IsNot Nothing Then
                MsgBox("Es konnte nicht zu dem gewünschten Element navigiert werden!" & vbNewLine & errorText, MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub
#End Region

#Region "ES1"
    ''' <summary>
    ''' Opens the ES1 list of open defects over all years. No year parameter is passed, and an empty
    ''' selection is not checked.
    ''' </summary>
    Private Sub ES1_Click(sender As Object, e As EventArgs) Handles ES1.Click
        Try
            Dim selrkvids As String = GetSelLiegIDsForReport()
            Dim GegebeneObjekte As String() = New String() {"000000-000-000"}
            Dim ReportPath As String = PlugInManager.ReportsPath

            Dim r As FReports = New FReports(ReportPath, "BRANDDirekt", GegebeneObjekte, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Maske)
            r.Filter = FReports.FilterScope.ohneObjektFilter

            r.SQLParameters.Add("@selrkvids", selrkvids)
            Dblayer.LoadParameterReportEmailTel(m_datasource, r)
            r.SelectedReport = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform ES1"

            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Bericht " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as ES1_Click, but for the ES2 list report.
    ''' </summary>
    Private Sub ES2_Click(sender As Object, e As EventArgs) Handles ES2.Click
        Try
            Dim selrkvids As String = GetSelLiegIDsForReport()
            Dim GegebeneObjekte As String() = New String() {"000000-000-000"}
            Dim ReportPath As String = PlugInManager.ReportsPath

            Dim r As FReports = New FReports(ReportPath, "BRANDDirekt", GegebeneObjekte, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Maske)
            r.Filter = FReports.FilterScope.ohneObjektFilter

            r.SQLParameters.Add("@selrkvids", selrkvids)
            Dblayer.LoadParameterReportEmailTel(m_datasource, r)
            r.SelectedReport = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform ES2"

            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Bericht " & vbNewLine & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Same as ES1_Click, but for the combined ES1 + ES2 list report.
    ''' </summary>
    Private Sub ES1undES2_Click(sender As Object, e As EventArgs) Handles ES1undES2.Click
        Try
            Dim selrkvids As String = GetSelLiegIDsForReport()
            Dim GegebeneObjekte As String() = New String() {"000000-000-000"}
            Dim ReportPath As String = PlugInManager.ReportsPath

            Dim r As FReports = New FReports(ReportPath, "BRANDDirekt", GegebeneObjekte, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Maske)
            r.Filter = FReports.FilterScope.ohneObjektFilter

            r.SQLParameters.Add("@selrkvids", selrkvids)
            Dblayer.LoadParameterReportEmailTel(m_datasource, r)
            r.SelectedReport = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform ES1 + ES2"

            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Bericht " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform" with only the selection
    ''' parameter and no year.
    ''' </summary>
    Private Sub BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem.Click
        Try
            Dim selrkvids As String = GetSelLiegIDsForReport()
            Dim GegebeneObjekte As String() = New String() {"000000-000-000"}
            Dim ReportPath As String = PlugInManager.ReportsPath

            Dim r As FReports = New FReports(ReportPath, "BRANDDirekt", GegebeneObjekte, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Maske)
            r.Filter = FReports.FilterScope.ohneObjektFilter

            r.SQLParameters.Add("@selrkvids", selrkvids)
            Dblayer.LoadParameterReportEmailTel(m_datasource, r)
            r.SelectedReport = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform"

            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Bericht " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SELECT over ish_dox.MT_DEF_ASSIGN_LIST joined to its index, type and two levels of
    ''' type groups, runs it through m_datasource.RunQuery, and exports the rows to Excel.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim r As String = ""
        r += "select " & vbNewLine
        r += "guelt_von as testdatum,def.[DEF_UID],def.[PARENT_DEF_UID],def.[IS_GROUP],def.[IS_GLOBAL],def.[DEF_TYPE_ID]" & vbNewLine
        r += ",def.[NAME],def.[DESCRIPTION],def.[COMMENT],def.[NUMBER],def.[GRUNDLAGE_ID],def.[INTERVALL]" & vbNewLine
        r += ",def.[INTERVALL_TYPE_ID], " & vbNewLine
        ' SQL Server style 102 turns the dates into yyyy.mm.dd text, so they reach Excel as
        ' strings rather than date values.
        r += "convert(nvarchar(200), def.[GUELT_VON],102) as [GUELT_VON]," & vbNewLine
        r += "convert(nvarchar(200), def.[GUELT_BIS],102) as [GUELT_BIS]," & vbNewLine

        r += "def.[GUELT_BEM],def.[OLD_DEF_ID]" & vbNewLine
        r += ",def.[OLD_ASG_ID],def.[CRUID]," & vbNewLine
        r += "convert(nvarchar(200),def.[CRDAT],102) as [CRDAT],def.[CHUID],convert(nvarchar(200),def.[CHDAT],102) as [CHDAT]," & vbNewLine
        r += "def.[CATEGORY]"
        r += ",def.[CHOICE_TYPE],def.[CHOICE_TYPE_DESC],def.[ALLOC_TIME],def.[ALLOC_TIME_UNIT],def.[USERDEFINED_ACTION]" & vbNewLine
        r += ",def.[MTTYPE_ID],def.[MTTYPE_TYPENAME],def.[MTGRUNDLAGE_ID],def.[MTGRUNDLAGE_Name],def.[ITYPE_INTERVALLNAME]" & vbNewLine
        r += ",def.[ITYPE_ID],def.[ITYPE_CONFIG],def.[ITYPE_DATEPART],def.[ITYPE_TIMESPAN],def.[ASSIGN_UID],def.[PIDX_UID],def.[TYPE_UID]," & vbNewLine
        r += "p.NAME PIDX_NAME," & vbNewLine
        r += "ish_dox.GetFullElementName(p.HID,'|',0) PIDX_FULLNAME," & vbNewLine
        r += "t.NAME as [TYPE_NAME]," & vbNewLine
        r += "tg1.NAME GRUPPE_NAME," & vbNewLine
        r += "tg2.NAME GRUPPE_NAME2" & vbNewLine
        r += "from ish_dox.MT_DEF_ASSIGN_LIST def" & vbNewLine
        r += "left join ish_dox.PIDX p on def.PIDX_UID = p.UID" & vbNewLine
        r += "left join ish_dox.TYPES t on def.TYPE_UID = t.TYPE_UID" & vbNewLine
        ' tg2 is the group referenced by tg1.REF_GROUP_UID, giving two group levels per type. The
        ' left joins keep definitions that have no index, type or group, with those columns left
        ' NULL.
        r += "left join ish_dox.TYPE_GROUPS tg1 on t.GROUP_UID = tg1.GROUP_UID" & vbNewLine
        r += "left join ish_dox.TYPE_GROUPS tg2 on tg1.REF_GROUP_UID = tg2.GROUP_UID" & vbNewLine
        r += vbNewLine

        Dim dt As DataTable = m_datasource.RunQuery(r)

        ' Writes from row 1, column 1 with no heading row and no automatic column widths.
        Dim ex As New TORTERIO.BLL.DatenExport.ExcelExport(dt)
        ex.ShowUeberschrift = False
        ex.AutoSpaltenbreite = False
        ex.Startzeile = 1
        ex.Startspalte = 1
        ex.ExportData()
    End Sub

    ''' <summary>
    ''' Shows only dgBrand rows whose colMangelCnt text has a positive number inside its first
    ''' parentheses. For example, "3 (2)" gives 2 and the row stays visible. "5" has no parentheses,
    ''' and "(x)" does not parse, so both count as 0 and are hidden.
    ''' </summary>
    Private Sub FilterDataGridView()
        Dim watcount As String
        Dim startIndex As Integer
        Dim endIndex As Integer
        Dim mangelCount As Integer

        For Each row As DataGridViewRow In dgBrand.Rows
            watcount = row.Cells("colMangelCnt").Value.ToString()
            mangelCount = 0
            startIndex = watcount.IndexOf("(")
            endIndex = watcount.IndexOf(")")
            ' Requires both parentheses to be present with "(" before ")"; otherwise mangelCount
            ' stays 0. If TryParse fails, it also leaves 0.
            If startIndex >= 0 AndAlso endIndex >= 0 AndAlso startIndex < endIndex Then
                Integer.TryParse(watcount.Substring(startIndex + 1, endIndex - startIndex - 1), mangelCount)
            End If
            If mangelCount > 0 Then
                row.Visible = True
            Else
                row.Visible = False
            End If
        Next
    End Sub

#End Region

End Class
