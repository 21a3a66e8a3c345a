' Filters the rows shown in the dgBrand grid and starts reports from the rows ticked there.
' FillLiegListFilter does the main work. It takes the SQL from GetSQLBrsFilterList and lets
' AdaptFilterSql turn checked fields into Not Like. It then puts the combo box texts in as LIKE
' patterns, narrows the result in memory by cbBsb, cbBSBStv and per-row read rights, and loads the
' grid. The filter check boxes only change their colour until the next filter run, except the
' Mangel controls, which run it again at once. After each refill, m_LastSelected_BRSId and
' m_FirstVisibleRowIndex let the grid reselect and scroll back to the earlier row.
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports CustomControls
Imports TORTERIO
Imports TORTERIO.ADGV
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.DOCSERVERLib
Imports TORTERIO.PMRuntime.ClientInterface
Imports TORTERIO.XMLStructure
Imports Microsoft.Reporting.WinForms
Imports Spire.DataExport.Common.ExportModel
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports TORTERIO.Src.Controls.CustomControls
Imports TORTERIO_Localization

Partial Public Class BRSMain
    Inherits Global.TORTERIO.PlugInLib.AbstractPlugInUC


#Region "Declarations"
    'Security für das Liegenschaftsmodul

#End Region

    Private Function FillLiegListFilter() As Integer
        Try
            ' The function returns 0 if anything throws before the count is assigned, because the
            ' catch block only shows the error.
            FillLiegListFilter = 0
            m_datasource.OpenConnection()
            Dim command As System.Data.IDbCommand = m_datasource.Connection.CreateCommand

            ' AdaptFilterSql must run before the placeholders are replaced, because it matches on
            ' text such as "Like @liegid".
            command.CommandText = AdaptFilterSql(GetSQLBrsFilterList())

            ' Each single quote is doubled so the typed text stays inside the SQL string literal,
            ' and "*" becomes the LIKE wildcard "%". For example, O'Brien* becomes 'O''Brien%'.
            command.CommandText = command.CommandText.Replace("@liegid", "'" & Me.cmbLiegID.Text.Replace("'", "''").Replace("*", "%") & "'")
            command.CommandText = command.CommandText.Replace("@weinheit", "'" & Me.cmbWEinheit.Text.Replace("'", "''").Replace("*", "%") & "'")
            ' Only the address text has its trailing blanks removed; the other fields are inserted
            ' exactly as typed.
            command.CommandText = command.CommandText.Replace("@adr", "'" & Me.cmbAdresse.Text.Replace("'", "''").Replace("*", "%").TrimEnd & "'")
            command.CommandText = command.CommandText.Replace("@objtyp", "'" & Me.cmbObjTyp.Text.Replace("'", "''").Replace("*", "%") & "'")
            command.CommandText = command.CommandText.Replace("@eig", "'" & Me.cmbEig.Text.Replace("'", "''").Replace("*", "%") & "'")
            command.CommandText = command.CommandText.Replace("@objid", "'" & Me.cmbObjID.Text.Replace("'", "''").Replace("*", "%") & "'")



            command.CommandText = command.CommandText.Replace("@objbez", "'" & Me.cmbObjBez.Text.Replace("'", "''").Replace("*", "%") & "'")
            Dim da As System.Data.Common.DbDataAdapter = m_datasource.GetDataAdapter(command)
            Dim ds As New DataSet
            da.Fill(ds)

            m_dt = ds.Tables(0)
            ' A SelectedValue of "-1" means no filter on this combo. Any other value fills
            ' Brand_beauf for every row and then keeps only the rows that match.
            If Not cbBsb.SelectedValue = "-1" Then
                ' Clone copies only the schema, so dt1 starts empty and receives only the rows
                ' that match the filter.
                Dim dt1 As DataTable = m_dt.Clone
                For Each row As DataRow In m_dt.Rows
                    ' An objekt_ID of "000" marks a row for the whole property, so GetBsb is asked
                    ' with an empty object ID.
                    If row.Item("objekt_ID") = "000" Then
                        row.Item("Brand_beauf") = TORTERIO.BLL.FMBrandschutz.GetBsb(m_datasource, row.Item("liegid"), "")
                    Else
                        row.Item("Brand_beauf") = TORTERIO.BLL.FMBrandschutz.GetBsb(m_datasource, row.Item("liegid"), row.Item("objekt_ID"))
                    End If
                Next

                ' The DataTable.Select LIKE with "%" on both sides keeps rows whose Brand_beauf
                ' contains the selected value anywhere.
                For Each dr As DataRow In m_dt.Select("Brand_beauf like '%" & cbBsb.SelectedValue.ToString.Replace("'", "''") & "%'")
                    dt1.ImportRow(dr)
                Next
                m_dt = dt1
            End If
            ' This works the same way as the cbBsb filter, but BRAND_VERTRET is looked up by
            ' liegid alone, and it runs on the table that may already be narrowed.
            If Not cbBSBStv.SelectedValue = "-1" Then
                Dim dt1 As DataTable = m_dt.Clone
                For Each row As DataRow In m_dt.Rows
                    row.Item("BRAND_VERTRET") = TORTERIO.BLL.FMBrandschutz.GetBsbSTV(m_datasource, row.Item("liegid"))
                Next
                For Each dr As DataRow In m_dt.Select("BRAND_VERTRET like '%" & cbBSBStv.SelectedValue.ToString.Replace("'", "''") & "%'")
                    dt1.ImportRow(dr)
                Next
                m_dt = dt1
            End If

            ' A group level of 100 or lower in either policy shows every row without any check per
            ' row.
            If m_SecPolicy.GroupLevel <= 100 OrElse m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then
                m_dt = addRundgangToDGV(m_dt)
                DataGridViewServiceProvider.Fill(dgBrand, m_dt)
            Else


                ' Rows to hide are gathered first and removed afterwards, because removing rows
                ' from m_dt.Rows while looping over it would throw.
                Dim hideRows As New ArrayList
                For Each row In m_dt.Rows
                    ' If a row's security lookup throws, the exception is swallowed and the row
                    ' stays visible.
                    Try
                        ' The main policy decides when its level is below 9999. If it is not, the
                        ' Brandschutzbuch policy decides. If both are 9999 or higher, no row is
                        ' hidden.
                        If m_SecPolicy.GroupLevel < 9999 Then
                            If Not DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedName, row.Item("LIEGID").ToString).AllowRead Then
                                hideRows.Add(row)
                            End If
                        ElseIf m_SecPolicyBrandschutzbuch.GroupLevel < 9999 Then
                            If Not DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedNameBrandschutzbuch, row.Item("LIEGID").ToString).AllowRead Then
                                hideRows.Add(row)
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                Next
                For Each row As System.Data.DataRow In hideRows
                    m_dt.Rows.Remove(row)
                Next
                m_dt.AcceptChanges()
                m_dt = addRundgangToDGV(m_dt)
                DataGridViewServiceProvider.Fill(dgBrand, m_dt)
            End If


            ' The count is taken after all the filters in memory, so the caller shows the number
            ' of rows the grid actually displays.
            FillLiegListFilter = m_dt.Rows.Count
            command.Dispose()
            m_datasource.CloseConnection()
            MarkierungAusgewaehlteZeile()
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler beim Filtern " & ex.Message, ex)
        End Try
    End Function

    Private Function AdaptFilterSql(ByVal sql As String) As String

        If Me.chkFilLiegID.Checked Then
            sql = sql.Replace("Like @liegid", " Not Like @liegid")
        End If

        If Me.chkFilWIEin.Checked Then
            sql = sql.Replace("Like @weinheit", " Not Like @weinheit")
        End If

        If Me.chkFilAdr.Checked Then
            sql = sql.Replace("Like @adr", " Not Like @adr")
        End If

        If Me.chkFilObjtyp.Checked Then
            sql = sql.Replace("Like @objtyp", " Not Like @objtyp")
        End If

        If Me.chkFilObjBez.Checked Then
            sql = sql.Replace("like @objbez", " Not Like @objbez")
        End If

        If Me.chkFilEig.Checked Then
            sql = sql.Replace("Like @eig", " Not Like @eig")
        End If

        If Me.chkFilObjID.Checked Then
            sql = sql.Replace("Like @objid", " Not Like @objid")
        End If

        Return sql

    End Function

    Private Sub ShowFilterStatus()

    End Sub
    Private Sub HideFilterStatus()

    End Sub

    ''' <summary>
    ''' This reselects the row whose colAutoID equals m_LastSelected_BRSId and restores the scroll
    ''' position saved earlier. The value -1 in either field skips that step.
    ''' </summary>
    Private Sub MarkierungAusgewaehlteZeile()
        Try
            If Me.m_LastSelected_BRSId <> -1 Then
                For Each gRow As DataGridViewRow In dgBrand.Rows
                    ' The first match ends the search, so only one row is selected even if IDs
                    ' repeat.
                    If gRow.Cells(colAutoID.Name).Value = m_LastSelected_BRSId Then
                        gRow.Selected = True
                        Exit For
                    End If
                Next

            End If
            If Me.m_FirstVisibleRowIndex <> -1 Then
                Me.dgBrand.FirstDisplayedScrollingRowIndex = Me.m_FirstVisibleRowIndex
            End If
            Me.dgBrand.Focus()

        Catch ex As Exception
            LogHandler.LogError(GetType(BRSMain), "Fehler " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshing does nothing unless chkFilter is checked.
    ''' </summary>
    Private Sub cmdRefreshFilter_Click(sender As Object, e As EventArgs) _
    Handles cmdRefreshFilter.Click
        If chkFilter.Checked Then
            Dim count As Integer = FillLiegListFilter()
            lblFilterCount.Text = "Anzahl: " & count
        End If
    End Sub

    Private Sub cmbLiegID_KeyDown(sender As Object, e As KeyEventArgs) _
    Handles cmbWEinheit.KeyDown, cmbObjTyp.KeyDown, cmbLiegID.KeyDown, cmbAdresse.KeyDown, cmbObjID.KeyDown, cmbObjBez.KeyDown
        ' Pressing Return in any of the listed combo boxes runs the filter, but only when
        ' chkFilter is checked.
        If chkFilter.Checked And e.KeyCode = Keys.Return Then
            Dim result As Integer = FillLiegListFilter()
            Me.lblFilterCount.Text = result & " Liegenschaften gefiltert."
        End If
    End Sub

    ''' <summary>
    ''' The menu items are told apart by name. Only the colSelect check cells of all grid rows
    ''' change; the grid data is not reloaded.
    ''' </summary>
    Private Sub cmnuSelect_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
    Handles cmnuSelect.ItemClicked
        Dim clickedItemName As String = e.ClickedItem.Name
        If clickedItemName = Me.mnuSelectAll.Name Then
            For Each row As DataGridViewRow In dgBrand.Rows
                row.Cells(colSelect.Name).Value = True
            Next
        ElseIf clickedItemName = Me.mnuDeselectAll.Name Then
            For Each row As DataGridViewRow In dgBrand.Rows
                row.Cells(colSelect.Name).Value = False
            Next
        End If
    End Sub

    Private Sub chkWIEin_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkFilWIEin.CheckedChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    Private Sub chkFilAdr_CheckStateChanged(sender As Object, e As EventArgs) _
    Handles chkFilAdr.CheckStateChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    Private Sub chkFilEig_CheckStateChanged(sender As Object, e As EventArgs) _
    Handles chkFilEig.CheckStateChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' Unlike the other filter check boxes, changing this one runs the filter again right away. It
    ''' does so even when chkFilter is unchecked and does not update lblFilterCount.
    ''' </summary>
    Private Sub chkFilMangel_CheckStateChanged(sender As Object, e As EventArgs) _
    Handles chkFilMangel.CheckStateChanged
        ColorChange(CType(sender, CheckBox))
        FillLiegListFilter()
    End Sub

    Private Sub chkFilGrstNr_CheckStateChanged(sender As Object, e As EventArgs) _
    Handles chkFilObjBez.CheckStateChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    Private Sub chkFilLiegID_CheckStateChanged(sender As Object, e As EventArgs) _
    Handles chkFilLiegID.CheckStateChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    Private Sub chkFilObjID_CheckStateChanged(sender As Object, e As EventArgs) _
    Handles chkFilObjID.CheckStateChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    Private Sub chkFilObjtyp_CheckStateChanged(sender As Object, e As EventArgs) _
    Handles chkFilObjtyp.CheckStateChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    Private Sub chkFilterBrandschutzpers_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkFilterBrandschutzpers.CheckedChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    Private Sub chkFilterBrandschutzpersSTV_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkFilterBSBSTV.CheckedChanged
        ColorChange(CType(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' Each change of selection runs the filter again at once, without updating the count label.
    ''' </summary>
    Private Sub cmbFilMangel_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles cmbFilMangel.SelectedIndexChanged
        FillLiegListFilter()
    End Sub

    Private Sub chkEigentuemer_CheckedChanged(sender As Object, e As EventArgs)
        Try
            ColorChange(CType(sender, CheckBox))
        Catch ex As Exception
            LogHandler.ShowError(GetType(BRSMain), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A checked box, which for the text fields means Not Like in AdaptFilterSql, turns light red.
    ''' An unchecked box turns light green.
    ''' </summary>
    Private Sub ColorChange(ByVal tChekcBox As CheckBox)
        tChekcBox.BackColor = CType(IIf(tChekcBox.Checked, Color.FromArgb(255, 192, 192), Color.FromArgb(192, 255, 192)), Color)
    End Sub

    Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
        Handles cmdReport.Click

        Try
            Dim reporting_secobject_name As String() = {"000000-000-000"}
            Dim specialsectext As String = ""
            Dim auswahl As String = ""
            Dim liegenschaften As String = ""
            Dim liegenschaftenOhne As String = ""


            ' For each ticked row, the AutoID goes into auswahl and the LIEGID into
            ' liegenschaftenOhne. liegenschaften gets LIEGID-objekt_ID when
            ' m_BrandschutzbuchObjektabhaengig is set and the object is not "000", otherwise just
            ' LIEGID. For example, rows 1001/000 and 1002/05 give '1001','1002-05'.
            For Each gRow As DataGridViewRow In dgBrand.Rows
                If gRow.Cells(colSelect.Name).Value = True Then
                    auswahl &= "'" & gRow.Cells(colAutoID.Name).Value & "',"
                    If gRow.Cells(colObjId.Name).Value = "000" Then
                        liegenschaften &= "'" & gRow.Cells(colLIEGID.Name).Value & "',"
                    Else
                        If m_BrandschutzbuchObjektabhaengig Then
                            liegenschaften &= "'" & gRow.Cells(colLIEGID.Name).Value & "-" &
                                              gRow.Cells(colObjId.Name).Value &
                                              "',"

                        Else
                            liegenschaften &= "'" & gRow.Cells(colLIEGID.Name).Value & "',"

                        End If
                    End If
                    liegenschaftenOhne &= "'" & gRow.Cells(colLIEGID.Name).Value & "',"

                End If
            Next
            ' Each loop pass appends a trailing comma, so trimming it leaves a plain
            ' comma-separated list of quoted values for the SQL parameters.
            auswahl = auswahl.TrimEnd(CChar(","))
            liegenschaften = liegenschaften.TrimEnd(CChar(","))
            liegenschaftenOhne = liegenschaftenOhne.TrimEnd(CChar(","))

            ' When no row is ticked, no report opens and BrsShowReportPosition is shown as a modal
            ' dialog instead.
            If Not auswahl = String.Empty Then

                ' The report gets the open connection, the current user name and a fixed security
                ' object name, and it opens as a window for display.
                Dim report As FReports = New FReports(PlugInLib.PlugInManager.ReportsPath, "BRAND", reporting_secobject_name, m_datasource.Connection,
                 specialsectext, DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Window, EnumReportAusgabe.Anzeige)
                report.Filter = FReports.FilterScope.Selected

                AddHandler CType(report, FReports).FormClosing, AddressOf ReportFormClosing

                AddHandler report.ArrangeReportWindows, AddressOf ArrangeReportWindows
                AddHandler report.MinimizeReportWindows, AddressOf MinimizeWindows
                AddHandler report.RestoreReportWindows, AddressOf RestoreWindows
                AddHandler report.UpdateReportDataSetEvent, AddressOf UpdateReportDataset

                report.SQLParameters.Add("@ids", auswahl)
                report.SQLParameters.Add("@lieg", liegenschaften)
                report.SQLParameters.Add("@liegids", liegenschaftenOhne)
                report.SQLParameters.Add("@jahr", Now.Year)
                Dblayer.LoadParameterReportEmailTel(m_datasource, report)
                ' The report is stored under its ID in m_ReportWindows so that the arrange,
                ' minimize and restore handlers can reach every open report window.
                Me.m_ReportWindows.Add(report.ID, report)
                report.StartPosition = FormStartPosition.CenterScreen
                report.Show()
            Else
                Dim report As BrsShowReportPosition = New BrsShowReportPosition()
                report.ShowDialog()
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
