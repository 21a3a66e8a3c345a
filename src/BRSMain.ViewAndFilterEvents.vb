' Manages the fire-protection overview grid dgBrand and its menus. Column widths and display order
' are saved and restored per user under the plugin's ProvidedName, the view name "Uebersicht" and
' the user ID, so what CmdSaveView_Click writes is what LoadView applies. Bulk date setting, row
' deletion and the multi-property annual report all work through the shared m_datasource. The bulk
' update runs every write in one transaction. Deletion hands each ticked row to DelteSelectedRow
' and sorts its string result into blocked, deleted or failed.
Imports TORTERIO.BLL.DRARALIO
Imports Microsoft.Reporting.WinForms
Imports TORTERIO.BLL
Imports System.ComponentModel
Imports TORTERIO.Utilites

''' <summary>
''' Listenübersichts Controls (Datagrid)
''' </summary>
Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

#Region "Speichern/Laden der Ansichtseinstellungen"


    ''' <summary>
    ''' Stores two values per dgBrand column under the column's Name: its Width and its
    ''' DisplayIndex. DisplayIndex, not Index, is stored so that the order the user dragged the
    ''' columns into is what LoadView restores. The loop stops at the first column that throws, and
    ''' later columns are not written.
    ''' </summary>
    Private Sub CmdSaveView_Click(sender As Object, e As System.EventArgs) Handles cmdSaveView.Click

        Try
            For Each col As DataGridViewColumn In dgBrand.Columns

                FMWPFLayer.SaveListenansicht(m_datasource, ProvidedName, "Uebersicht", DRARALIOSecurityProvider.CurrentUser.ID, col.Name.ToString, "Width", col.Width)
                FMWPFLayer.SaveListenansicht(m_datasource, ProvidedName, "Uebersicht", DRARALIOSecurityProvider.CurrentUser.ID, col.Name.ToString, "Index", col.DisplayIndex)

            Next
            ' Reached only after every column has been written without an exception.
            MsgBox("Speichern der Ansichtseinstellungen erfolgreich", MsgBoxStyle.Information)
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Speichern der Einstellungen " + vbNewLine + ex.Message, ex)
            ' Shown in addition to the message from ShowError, so a failure produces two dialogs.
            MsgBox("fehler")
        End Try
    End Sub


    ''' <summary>
    ''' Applies stored widths and display order to dgBrand using the same four keys the save button
    ''' writes with. Any exception is logged and shown here and does not reach the caller.
    ''' </summary>
    Private Sub LoadView()
        Try
            FMWPFLayer.ApplyListenansicht(m_datasource, ProvidedName, "Uebersicht", DRARALIOSecurityProvider.CurrentUser.ID, dgBrand)

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Laden der Einstellungen " + vbNewLine + ex.Message, ex)

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' For each row of t_brandschutz, loads the self-inspection records of year 2020 whose rkv_id
    ''' matches that row. Each record is written back through Dblayer.UpdateEigenkontrolle and
    ''' Dblayer.SaveTermine with every month column set to 1. The transaction starts before the Try,
    ''' so an exception at any property rolls back the work done for all earlier properties as well.
    ''' </summary>
    Private Sub FSWAlleEigenkontrollenSetzenToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem.Click
        m_datasource.BeginTransaction()

        Try
            'Monate bei allen Init auf true


            'get all BSBÜs ids

            'all eigenkontr per jahr und liegID
            'speichern

            Dim sqlL As String
            ' Unfiltered: every row takes part, and each supplies the liegid and objekt_id used to
            ' build the rkv_id key below.
            sqlL = "select * from t_brandschutz"
            Dim dtL As DataTable = m_datasource.RunQuery(sqlL)
            For Each drL As DataRow In dtL.Rows
                Dim sql As String = ""
                ' The twelve ter columns are constants rather than stored values, so every row
                ' handed on carries all months set, whatever the database held before.
                sql &= "select kont.*,grp.Obergruppenname,grp.autoid as OGrpID,grp.normrefid,0 as uebernahme  " + vbNewLine
                sql &= ",1 as terJan " + vbNewLine
                sql &= ",1 as terFeb " + vbNewLine
                sql &= ",1 as terMar " + vbNewLine
                sql &= ",1 as terApr " + vbNewLine
                sql &= ",1 as terMai " + vbNewLine
                sql &= ",1 as terJun " + vbNewLine
                sql &= ",1 as terJul " + vbNewLine
                sql &= ",1 as terAug " + vbNewLine
                sql &= ",1 as terSep " + vbNewLine
                sql &= ",1 as terOkt " + vbNewLine
                sql &= ",1 as terNov " + vbNewLine
                sql &= ",1 as terDez " + vbNewLine

                ' Joins the pnr of every person linked to the record into one string through FOR
                ' XML PATH(''), each value followed by a semicolon. For example, the pnr values
                ' '12' and '34' give '12;34;'. A record with no linked person gets NULL.
                sql &= ",(select pnr+ ';' as [text()] from t_brandschutzbuch_eigenkontrollePerson zuwP where zuwp.eigenkontrolleid = kont.autoid FOR XML path('') ) as pnrs" + vbNewLine

                sql &= "from T_Brandschutzbuch_Eigenkontrolle kont " + vbNewLine


                ' The inner join drops records without a matching Obergruppe. The left join below
                ' keeps records whose group has no norm, and these sort by a NULL norm.
                sql &= "inner join T_Brandschutzbuch_EigenkontrolleObergruppen grp on kont.OberGrpID = grp.AutoID" + vbNewLine

                sql &= " left join T_Brandschutzbuch_EigenkontrolleNormen norm on norm.AutoID = grp.NormRefID" + vbNewLine


                ' The always-true condition lets every following filter line begin with "and".
                sql &= "where 1=1" + vbNewLine
                ' Excludes template records, whose RKV_ID is 'Vorlage'.
                sql &= "and RKV_ID <> 'Vorlage'" + vbNewLine
                sql &= "" + vbNewLine
                sql &= " and kont.jahr='2020' " + vbNewLine
                ' Builds the key as liegid, a hyphen, then objekt_id. For example, liegid 4711 and
                ' objekt_id 2 give '4711-2'. Appending "" makes a DBNull value an empty string,
                ' and doubling single quotes stops a quote in the data from ending the SQL
                ' literal.
                sql &= " and rkv_id='" & (drL.Item("liegid") & "").Replace("'", "''") & "-" & (drL.Item("objekt_id") & "").Replace("'", "''") & "'" & vbNewLine
                sql &= " order by   norm.norm,grp.Sortierung,kont.sortierung" + vbNewLine

                ' One query per property, and all of them run inside the still-open transaction.
                Dim dt As DataTable = m_datasource.RunQuery(sql)

                For Each dr As DataRow In dt.Rows
                    Dblayer.UpdateEigenkontrolle(m_datasource, dr)
                    Dblayer.SaveTermine(m_datasource, dr)
                Next

            Next


            ' The commit runs only after the user closes this box, so the transaction stays open
            ' while it is displayed.
            MsgBox("durch")
            m_datasource.CommitTransaction()
        Catch ex As Exception
            ' Undoes both the record updates and the saved dates for every property processed in
            ' this run.
            m_datasource.RollbackTransaction()
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Setzen der Checkboxen " + vbNewLine + ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' This handler and the following ones down to panHTrim_Filter_Paint have empty bodies and only
    ''' bind designer controls through their Handles clauses. Renaming or removing one of those
    ''' controls requires removing or adjusting its handler too, or the project no longer compiles.
    ''' </summary>
    Private Sub panTop_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles panTop.Paint

    End Sub

    Private Sub chkFilObjBez_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFilObjBez.CheckedChanged

    End Sub

    Private Sub cmbObjBez_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbObjBez.SelectedIndexChanged

    End Sub

    Private Sub panMain_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles panMain.Paint

    End Sub

    Private Sub panBrand_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles panBrand.Paint

    End Sub

    Private Sub FlowLayoutPanel5_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel5.Paint

    End Sub

    Private Sub chkFilObjtyp_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFilObjtyp.CheckedChanged

    End Sub

    Private Sub cmbObjTyp_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbObjTyp.SelectedIndexChanged

    End Sub

    Private Sub FlowLayoutPanel4_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel4.Paint

    End Sub

    Private Sub cmbWEinheit_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbWEinheit.SelectedIndexChanged

    End Sub

    Private Sub cbBsb_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbBsb.SelectedIndexChanged

    End Sub

    Private Sub cbBSBStv_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbBSBStv.SelectedIndexChanged

    End Sub

    Private Sub FlowLayoutPanel3_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel3.Paint

    End Sub

    Private Sub chkFilLiegID_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFilLiegID.CheckedChanged

    End Sub

    Private Sub cmbLiegID_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbLiegID.SelectedIndexChanged

    End Sub

    Private Sub chkFilAdr_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFilAdr.CheckedChanged

    End Sub

    Private Sub cmbAdresse_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbAdresse.SelectedIndexChanged

    End Sub

    Private Sub chkFilEig_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFilEig.CheckedChanged

    End Sub

    Private Sub cmbEig_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbEig.SelectedIndexChanged

    End Sub

    Private Sub chkFilObjID_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFilObjID.CheckedChanged

    End Sub

    Private Sub cmbObjID_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbObjID.SelectedIndexChanged

    End Sub

    Private Sub FlowLayoutPanel2_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel2.Paint

    End Sub

    Private Sub cmsVerwaltung_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsVerwaltung.Opening

    End Sub



    ''' <summary>
    ''' The method name and the handled item differ; only the Handles clause decides which menu
    ''' click reaches this method.
    ''' </summary>
    Private Sub cmnuProzesseErstellenSolvalix_Click(sender As Object, e As System.EventArgs) Handles cmnuProzesseErstellenOebb.Click

    End Sub


    Private Sub cmsPrinter_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsPrinter.Opening

    End Sub

    Private Sub cmnuCmbJahr_Click(sender As Object, e As System.EventArgs) Handles cmnuCmbJahr.Click

    End Sub

    Private Sub GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem.Click

    End Sub

    Private Sub cmnuMonatsAuswahl_Click(sender As Object, e As System.EventArgs) Handles cmnuMonatsAuswahl.Click

    End Sub

    Private Sub GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem.Click

    End Sub


    Private Sub ToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click

    End Sub

    Private Sub cmnuCmbMitarbeiter_Click(sender As Object, e As System.EventArgs) Handles cmnuCmbMitarbeiter.Click

    End Sub


    Private Sub cmnuQuartalsbericht_Click(sender As Object, e As System.EventArgs) Handles cmnuQuartalsbericht.Click

    End Sub

    Private Sub FlowLayoutPanel1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel1.Paint

    End Sub

    Private Sub DataGridFilterBox1_Load(sender As Object, e As System.EventArgs) Handles DataGridFilterBox1.Load

    End Sub

    Private Sub cmnuSelect_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuSelect.Opening

    End Sub

    Private Sub mnuSelectAll_Click(sender As Object, e As System.EventArgs) Handles mnuSelectAll.Click


    End Sub


    Private Sub mnuDeselectAll_Click(sender As Object, e As System.EventArgs) Handles mnuDeselectAll.Click

    End Sub


    Private Sub add_brandschutz_Click(sender As Object, e As System.EventArgs) Handles add_brandschutz.Click

    End Sub

    Private Sub lblFilterCount_Click(sender As Object, e As System.EventArgs) Handles lblFilterCount.Click

    End Sub

    Private Sub ElementHost1_ChildChanged(sender As Object, e As System.Windows.Forms.Integration.ChildChangedEventArgs) Handles ElementHost1.ChildChanged

    End Sub

    Private Sub panHTrim_Filter_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles panHTrim_Filter.Paint

    End Sub

    ''' <summary>
    ''' Once the user confirms, tries to delete every grid row whose colSelect checkbox is ticked,
    ''' then lists the blocked rows and reports how many were deleted. The loop walks from the last
    ''' row to the first, so if a deletion removes its row from the grid, the indices still to be
    ''' visited do not shift.
    ''' </summary>
    Private Sub cmdDeleteObjects_Click(sender As Object, e As EventArgs) Handles cmdDeleteObjects.Click
        Try
            Dim iCount As Integer = 0
            Dim iCountSameSub As Integer = 0
            ' The heading is kept only if at least one row is blocked; otherwise msgRet is never
            ' shown.
            Dim msgRet As String = "Bitte entfernen Sie zuerst alle dazugehörigen Brandschutzbücher: " & vbNewLine
            If MsgBox("Wollen Sie alle ausgewählten Datensätze löschen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                For i As Integer = dgBrand.Rows.Count - 1 To 0 Step -1
                    Dim row As DataGridViewRow = dgBrand.Rows(i)
                    ' The cell value is compared as Object, so a checkbox cell that was never set
                    ' (Nothing) compares as False and its row is skipped.
                    If row.Cells(colSelect.Name).Value = True Then
                        ' A non-empty return names what still blocks the deletion and counts as a
                        ' failure. An empty return counts as deleted; Nothing (the delete failed and
                        ' its error was shown) counts as neither.
                        Dim ret As String = DelteSelectedRow(row)
                        ' In VB a Nothing string equals "", so this test is also False for
                        ' Nothing. The IsNot Nothing check below is what keeps a failed delete out
                        ' of the success count.
                        If ret <> "" Then
                            iCount += 1
                            msgRet += ret + vbNewLine
                        ElseIf ret IsNot Nothing Then
                            iCountSameSub += 1
                        End If
                    End If
                Next
            End If

            ' When the user answers No, both counters stay 0 and neither message appears.
            If iCount > 0 Then
                ' The clipboard receives only the heading and the blocked entries, because the
                ' hint text is appended afterwards.
                Clipboard.SetText(msgRet)
                msgRet += vbNewLine & "Die Auflistung wurde auch in die Zwischenablage gespeichert." & vbNewLine
                msgRet += "Drücke Sie 'Strg+V' in einem Texteditor um sich diese anzeigen zu lassen."
                MsgBox(msgRet)
            End If
            ' Both messages can appear in one run. For example, with three ticked rows, one
            ' blocked and two deleted, the user sees the blocker list and then "2 Einträge wurden
            ' erfolgreich gelöscht."
            If iCountSameSub > 0 Then
                MsgBox(iCountSameSub & " Einträge wurden erfolgreich gelöscht.")
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Löschen der Objekte " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmnJahresbericht_Click(sender As Object, e As EventArgs) Handles JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem.Click
        Try
            Dim SelRKV As String = GetSelLiegIDsForReport()
            If SelRKV = String.Empty Then
                MsgBox("Bitte wählen Sie eine oder mehrere Liegenschaft aus", MsgBoxStyle.Information)
            Else
                ' This fixed one-element array goes only to the FReports constructor; the real
                ' selection reaches the query through @selrkvids.
                Dim str() As String = New String() {"000000-000-000"}

                Dim reportPath As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath
                Dim Report As New DRARALIO.FReports(reportPath, "BRANDDirekt", str, m_datasource.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, DRARALIO.ReportWindowStyle.Modal, DRARALIO.EnumReportAusgabe.Bildschirm)

                Report.Filter = FReports.FilterScope.TrotzdemFilteranwenden
                Report.SQLParameters.Add("@jahr", cmnuCmbJahr.SelectedItem.ToString)
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Jahr", cmnuCmbJahr.SelectedItem.ToString))

                Report.SQLParameters.Add("@selrkvids", SelRKV)
                ' All twelve month flags are True, so the report shows the whole year.
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJan", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowFeb", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMar", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowApr", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowMai", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJun", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowJul", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowAug", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowSep", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowOkt", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowNov", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("ShowDez", True))
                Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("LiegObjAdresse", "BSBAdresse"))

                ' Adds further parameters to the same report object before the dataset handler is
                ' attached and the report is run.
                Dblayer.LoadParameterReportEmailTel(m_datasource, Report)

                ' Attached before RunReport, so the handler is already subscribed if the run
                ' raises UpdateReportDataSetEvent.
                AddHandler Report.UpdateReportDataSetEvent, AddressOf UpdateReportDatasetFuerJahresbericht

                Report.SelectedReport = "Jahresübersicht mehrere Liegenschaften"
                ' Locks the chosen report so the user cannot switch to another one that would not
                ' match the parameters set above.
                Report.SelectReportEnabled = False
                Report.Show()
                Report.RunReport()
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Report " + vbNewLine + ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Releases the designer's components container only on an explicit Dispose, when disposing is
    ''' True. The base class then releases its own resources on both the explicit and the finalizer
    ''' path.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
