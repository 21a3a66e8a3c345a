' Prints the fire-protection-book reports for this control: the month buttons build a report form
' with SQL and report parameters, optionally add customer-specific parameters, and attach
' UpdateReportDatasetBrandschutzbuch so each report dataset can be reshaped before rendering. That
' handler relies on state set earlier on the same instance: m_DocIdUnterschrift from
' ParameterFuerVELLENO, m_ReportQuartal, and m_dt, which PrintRecursive fills with plan rows.
' cmdPrint_Click copies the selected year into the menu fields and then opens the report menu.
' GetInfoPlan walks the plan tree with PrintRecursive2 and returns m_IDX after one has been added
' for each matching plan node.
Imports System.io
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports Microsoft.Reporting.WinForms
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Documents

Partial Public Class ucBrandschutzbuch
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Serves all twelve month buttons; the pressed one is identified by the late-bound
    ''' sender.name. The handler is attached before Show and RunReport so the dataset event reaches
    ''' UpdateReportDatasetBrandschutzbuch.
    ''' </summary>
    Private Sub cmdJan_Click(sender As Object, e As EventArgs) Handles cmdJan.Click, cmdFeb.Click, cmdMaerz.Click, cmdApril.Click, cmdMai.Click, cmdJuni.Click, cmdJuli.Click, cmdAugust.Click, cmdSeptember.Click, cmdOktober.Click, cmdNovember.Click, cmdDezember.Click
        Try

            ' With the empty default the Select Case below matches nothing, so no customer
            ' parameters and no preset report are applied.
            Dim kdname As String = ""

            ' Wer ist der Mandant 
            kdname = PropertyService.[Get](Of String)("RKVView.Costumer", "")

            Dim arryparam() As String = {"000000-000-000"}

            Dim _REPORTPATH As String = PlugInManager.ReportsPath()
            ' Opens the "BRANDB" report group in preview mode, using the connection of m_ds and
            ' the current user's name.
            Dim REPVIEW As TORTERIO.BLL.DRARALIO.FReports = New TORTERIO.BLL.DRARALIO.FReports(_REPORTPATH, "BRANDB", arryparam, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.not_dockable_Parent_Center_Rekursiv, EnumReportAusgabe.Preview)
            REPVIEW.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.ObjektID


            REPVIEW.SQLParameters.Add("@selrkvids", m_RKVID)


            ' The year comes from cmbMonatsbericht, which cmdPrint_Click fills with the selected
            ' year before this menu can be used.
            REPVIEW.SQLParameters.Add("@jahr", cmbMonatsbericht.Text)
            ' Joins property and object ID with a hyphen; for example "123456" and "001" give
            ' "123456-001".
            REPVIEW.SQLParameters.Add("@zuidtext", m_LiegID + "-" + m_ObjID)
            Dim monat As Integer = 0
            Dim monatname As String = ""

            Dim filter As String = ""
            ' If no branch matches, monat stays 0 and filter stays empty. The filter abbreviations
            ' are not always the first letters of the German month name shown; for example
            ' cmdMaerz gives "mar=1".
            If sender.name = "cmdJan" Then
                monat = 1
                monatname = "Jänner"
                filter = "jan=1"
            ElseIf sender.name = "cmdFeb" Then
                monat = 2
                monatname = "Februar"
                filter = "feb=1"
            ElseIf sender.name = "cmdMaerz" Then
                monat = 3
                monatname = "März"
                filter = "mar=1"
            ElseIf sender.name = "cmdApril" Then
                monat = 4
                monatname = "April"
                filter = "apr=1"
            ElseIf sender.name = "cmdMai" Then
                monat = 5
                monatname = "Mai"
                filter = "mai=1"
            ElseIf sender.name = "cmdJuni" Then
                monat = 6
                monatname = "Juni"
                filter = "jun=1"
            ElseIf sender.name = "cmdJuli" Then
                monat = 7
                monatname = "Juli"
                filter = "jul=1"
            ElseIf sender.name = "cmdAugust" Then
                monat = 8
                monatname = "August"
                filter = "aug=1"
            ElseIf sender.name = "cmdSeptember" Then
                monat = 9
                monatname = "September"
                filter = "sep=1"
            ElseIf sender.name = "cmdOktober" Then
                monat = 10
                monatname = "Oktober"
                filter = "okt=1"
            ElseIf sender.name = "cmdNovember" Then
                monat = 11
                monatname = "November"
                filter = "nov=1"
            ElseIf sender.name = "cmdDezember" Then
                monat = 12
                monatname = "Dezember"
                filter = "dez=1"

            End If

            ' The month number goes to both the SQL query and the report as a string; for example
            ' cmdOktober sends "10" and "okt=1".
            REPVIEW.SQLParameters.Add("@Monat", CStr(monat))
            REPVIEW.SQLParameters.Add("@filter", filter)

            REPVIEW.ReportParameters.Add(New ReportParameter("Monat", CStr(monat)))
            REPVIEW.ReportParameters.Add(New ReportParameter("Monatname", monatname))

            AddHandler REPVIEW.UpdateReportDataSetEvent, AddressOf UpdateReportDatasetBrandschutzbuch

            ' LCase makes the customer comparison case-insensitive. Both branches add the same
            ' parameters and differ only in the preselected report name.
            Select Case LCase(kdname)
                Case "velleno"
                    ParameterFuerVELLENO(REPVIEW)
                    REPVIEW.SelectedReport = "Monatsübersicht FIX"
                    REPVIEW.ZusatzinfoForEmail = m_Wirtschaftseinheit
                Case "fenvazo"
                    ParameterFuerVELLENO(REPVIEW)
                    REPVIEW.SelectedReport = "Monatsübersicht FENVAZO"
                    REPVIEW.ZusatzinfoForEmail = m_Wirtschaftseinheit
            End Select

            ' Report selection is locked so the preselected report is the one that runs.
            REPVIEW.SelectReportEnabled = False
            REPVIEW.Show()
            REPVIEW.RunReport()

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Collects property, object and responsible-person data into report parameters and sets
    ''' m_DocIdUnterschrift, which the DSUnterschrift branch of the dataset handler later reads.
    ''' </summary>
    Private Sub ParameterFuerVELLENO(tRepForm As TORTERIO.BLL.DRARALIO.FReports)
        Try

            ' This overload returns the property description as a string; line feeds are removed
            ' before it becomes a parameter.
            Dim wikstring As String = FMLiegenschaftsLayer.GetLiegDaten(m_ds, m_LiegID, False, False).Replace(vbLf, "")
            Dim dsLiegDatenRow As DataRow = FMLiegenschaftsLayer.GetLiegDaten(m_ds, m_LiegID)
            Dim dtObjekt As DataTable = FMObjektLayer.GetObjektDatenAlle(m_ds, m_LiegID & "-" & m_ObjID)

            ' PNR is split on semicolons; for example "11;22;" gives "11", "22" and an empty item,
            ' which the check below skips.
            Dim PNR As String = FMBrandschutz.GetBsb(m_ds, m_LiegID, m_ObjID)
            Dim dsPersonRow As DataRow
            Dim hstrbsb As String = ""
            Dim bsbinfo As String = ""

            Dim EmsilAddress As String = ""
            Dim bsbemail As String = ""
            Dim aryStr() As String

            ' Reset before the loop, so it stays 0 when no person has a signature document; each
            ' later hit overwrites it, so the last matching person wins.
            m_DocIdUnterschrift = 0
            aryStr = PNR.ToString.Split(";")
            For Each pnritem As String In aryStr
                If pnritem <> String.Empty Then
                    hstrbsb = hstrbsb & FMCommon.GetIdentFromPNR(m_ds, pnritem)
                    ' Looks for a document of category 1450 tagged with the signature keyword for
                    ' this person; single quotes in the person number are doubled so it stays one
                    ' SQL literal.
                    Dim sqlc = "select * from T_DOC_EXT" & vbNewLine
                    sqlc = sqlc & "where CategoryID = 1450 And Schlagwoerter = 'Unterschrift;'" & vbNewLine
                    sqlc = sqlc & "And RKV_ID = '" & pnritem.Replace("'", "''") & "'" & vbNewLine
                    Dim dtsK As DataTable = m_ds.RunQuery(sqlc)
                    If dtsK.Rows.Count > 0 Then
                        m_DocIdUnterschrift = dtsK.Rows(0).Item("docid")
                    End If
                    dsPersonRow = FMPerson.GetPersonErweitertByPNR(m_ds, pnritem)
                    ' With a person record the ident is followed by the mobile number; without
                    ' one, only the ident is added.
                    If Not dsPersonRow Is Nothing Then
                        bsbinfo = bsbinfo & FMCommon.GetIdentFromPNR(m_ds, pnritem) & " Handy: " & dsPersonRow.Item("handy") & " "
                        bsbemail = bsbemail & dsPersonRow.Item("email").ToString & ";"

                    Else
                        bsbinfo = bsbinfo & FMCommon.GetIdentFromPNR(m_ds, pnritem)
                    End If
                End If
            Next


            ' Each responsible party's company email is appended with a trailing semicolon; two
            ' rows give "a;b;".
            Dim dt As DataTable = FMObjektLayer.GetObjektVerantwortlicheByKategorie(m_ds, "Firmenemail", m_LiegID & "-" & m_ObjID)
            For Each rw As DataRow In dt.Rows
                EmsilAddress = EmsilAddress & rw.Item("email") & ";"
            Next

            tRepForm.ReportParameters.Add(New ReportParameter("Jahr", cmnJahr.Text))
            tRepForm.ReportParameters.Add(New ReportParameter("Wirtschaftseinheit", wikstring))


            ' Object ID "000" gets the all-objects label. Otherwise the first object row is read,
            ' so an empty dtObjekt throws, and the parameters after this point are then not added.
            If m_ObjID = "000" Then
                tRepForm.ReportParameters.Add(New ReportParameter("Objektbez", "Alle Objekte der Liegenschaft"))
                tRepForm.ReportParameters.Add(New ReportParameter("Objekt", "Alle Objekte der Liegenschaft"))
            Else
                tRepForm.ReportParameters.Add(New ReportParameter("Objektbez", dtObjekt.Rows(0).Item("bez").ToString))
                tRepForm.ReportParameters.Add(New ReportParameter("Objekt", dtObjekt.Rows(0).Item("strasse").ToString & " " & dtObjekt.Rows(0).Item("hausnr").ToString))
            End If
            tRepForm.ReportParameters.Add(New ReportParameter("PLZOrt", dsLiegDatenRow.Item("ort").ToString))
            tRepForm.ReportParameters.Add(New ReportParameter("BSBInfo", bsbinfo))
            tRepForm.ReportParameters.Add(New ReportParameter("BSB", hstrbsb))

            tRepForm.ReportParameters.Add(New ReportParameter("EMAILAN", EmsilAddress))


        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Setzen der Parameter " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the chosen year into the year fields, presets "Quartalsbericht", and opens the report
    ''' menu at offset 10,10 from the button.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            cmnJahr.Text = cbjahr.SelectedValue
            cmnBerichtAuswahl.Text = "Quartalsbericht"
            cmbMonatsbericht.Text = cbjahr.SelectedValue
            cmsReport.Show(sender, 10, 10)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Called once per report dataset. Branches not matching the report and dataset leave
    ''' e.UpdatedData as it is. Any exception is shown to the user.
    ''' </summary>
    Private Sub UpdateReportDatasetBrandschutzbuch(sender As Object, e As UpdateReportDataSetEventArgs)
        Try

            ' The data is copied so the original dataset is left unchanged; m_dt holds the copy so
            ' PrintRecursive can append one row per plan, with only dwgname set.
            If e.ReportName = "Brandschutzbuch" And e.DataSetName = "FM_Brandschutz_T_BranschutzbuchPlan" Then
                e.UpdatedData = e.Data.Copy
                m_dt = e.UpdatedData
                Dim lstNodes As Object = m_pluginmanager.QueryInformation("nodes", "FMS Baum", "ThemeReportFiles")

                Dim Knotenname As String = ""
                ' Without a plan tree the query gives Nothing and no plans are added.
                If lstNodes IsNot Nothing Then
                    ' Iterating the Object result is late bound; each element must be a TreeNode.
                    For Each n As TreeNode In lstNodes
                        PrintRecursive(n, Knotenname, "BRANDSCHUTZPLAENE")
                    Next
                End If
                e.UpdatedData = m_dt

            ElseIf e.ReportName = "Brandschutzbuch_SelviVo" And e.DataSetName = "FM_Brandschutz_T_BranschutzbuchPlan" Then

                e.UpdatedData = e.Data.Copy
                m_dt = e.UpdatedData

                Dim CustomFolder As String = ""
                Dim dirName As String = PropertyService.Get(Of String)(Brandschutzplaene_Custom, "")
                If dirName <> "" Then
                    ' Substring(0, 6) throws if m_RKVID is shorter than six characters; the catch
                    ' below then shows the error.
                    Dim dn As Object = m_pluginmanager.QueryInformation(m_RKVID.Substring(0, 6), "FMS Baum", "ThemeReportFiles")
                    If Not dn Is Nothing Then
                        CustomFolder = System.IO.Path.Combine(dn, dirName)
                    End If
                End If
                If CustomFolder <> "" Then
                    ' Only files directly in the folder are listed; "Plan EG.pdf" becomes the row
                    ' "Plan EG".
                    For Each strFiles As String In Directory.GetFiles(CustomFolder)


                        Dim dr As DataRow = m_dt.NewRow
                        dr.Item("dwgname") = System.IO.Path.GetFileNameWithoutExtension(strFiles)
                        m_dt.Rows.Add(dr)
                    Next
                    e.UpdatedData = m_dt
                End If

            ElseIf e.ReportName = "Gesamtübersicht Brandschutzbuch" Then

            ElseIf e.ReportName = "Brandschutzbuch - Keine Mängel" Then
                ' Every row's Jahr is overwritten with the year selected in cbjahr.
                Dim tempds As DataTable = e.Data.Copy()
                For Each tr As DataRow In tempds.Rows
                    tr.Item("Jahr") = cbjahr.SelectedValue
                Next
                e.UpdatedData = tempds

            ElseIf e.ReportName = "Quartalsübersicht" Then
                If e.DataSetName = "FM_Brandschutz_T_BrandschutzbuchEigen" Then
                    e.UpdatedData = e.Data.Copy()
                    Dim tr As DataRow

                    ' For each row, GetEigenkontrollen is called once per month with the month
                    ' name and the matching column name ending in Def.
                    For Each tr In e.UpdatedData.Rows

                        Dblayer.GetEigenkontrollen(m_ds, tr, "Jänner", "JanDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "Februar", "FebDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "März", "MarDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "April", "AprDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "Mai", "MaiDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "Juni", "JunDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "Juli", "JulDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "August", "AugDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "September", "SepDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "Oktober", "OktDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "November", "NovDef")
                        Dblayer.GetEigenkontrollen(m_ds, tr, "Dezember", "DezDef")

                    Next

                    ' Keeps rows where any month flag or Def column of the chosen quarter is True;
                    ' for example, m_ReportQuartal 2 keeps rows with Apr, Mai, Jun or their Def
                    ' columns set. Any other value sets no filter and keeps all rows.
                    Dim dv As DataView = e.UpdatedData.DefaultView

                    If m_ReportQuartal = 1 Then
                        dv.RowFilter = "jan=True or feb=True or mar=True or JanDef=True or FebDef=True or MarDef=True"
                    ElseIf m_ReportQuartal = 2 Then
                        dv.RowFilter = "Apr=True or Mai=True or Jun=True or AprDef=True or MaiDef=True or JunDef=True"
                    ElseIf m_ReportQuartal = 3 Then
                        dv.RowFilter = "jul=True or aug=True or sep=True or julDef=True or augdef=True or SepDef=True"
                    ElseIf m_ReportQuartal = 4 Then
                        dv.RowFilter = "Okt=True or Nov=True or Dez=True or OktDef=True or NovDef=True or DezDef=True"
                    End If

                    ' ToTable builds a new table that holds only the rows passing the filter.
                    e.UpdatedData = dv.ToTable
                End If
            ElseIf e.ReportName = "Quartalsübersicht VELLENO" OrElse e.ReportName = "Monatsübersicht VELLENO" Then
                If e.DataSetName = "DSUnterschrift" Then
                    e.UpdatedData = e.Data.Copy()

                    ' Every row gets the same signature, the one found by ParameterFuerVELLENO.
                    ' That method must run first on this instance.
                    For Each tr As DataRow In e.UpdatedData.Rows

                        ' Unterschriften einfügen


                        Dim img As Bitmap = DocumentHelper.GetImageFromDatabaseDocument(m_ds, m_DocIdUnterschrift, "Bitmap")
                        ' The bitmap is encoded as JPEG into memory; buffer is sized to the stream
                        ' length, so a 2048-byte stream fills indices 0 to 2047.
                        Dim ms As New System.IO.MemoryStream()
                        img.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)

                        Dim buffer(ms.Length - 1) As Byte
                        ' Save leaves the position at the end, so it must be rewound or Read
                        ' returns no bytes.
                        ms.Position = 0
                        ms.Read(buffer, 0, buffer.Length)
                        ms.Dispose()

                        ' Stores the encoded image bytes and a fixed pnr value in the row.
                        tr.Item("unterschrift") = buffer
                        tr.Item("pnr") = "509"

                        img.Dispose()
                    Next

                    ' AcceptChanges marks the edited rows as unchanged before the report receives
                    ' them.
                    e.UpdatedData.AcceptChanges()

                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Aufbereiten der Berichtsdaten " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Walks every descendant depth-first and adds a dwgname row to m_dt for each node whose parent
    ''' is "BRANDSCHUTZPLAENE" and whose first six characters equal m_RKVID; for example
    ''' "123456_EG.dwg" becomes "123456_EG".
    ''' </summary>
    Private Sub PrintRecursive(n As TreeNode, Knotenname As String, Unterscheidung As String)
        Dim cn As TreeNode
        Try
            For Each cn In n.Nodes
                ' The length check comes first so Substring never runs on names shorter than six
                ' characters.
                If cn.Text.ToString.Length >= 6 AndAlso cn.Text.Substring(0, 6) = m_RKVID AndAlso cn.Parent.Text = "BRANDSCHUTZPLAENE" Then

                    Dim dr As DataRow = m_dt.NewRow
                    dr.Item("dwgname") = System.IO.Path.GetFileNameWithoutExtension(cn.Text)
                    m_dt.Rows.Add(dr)


                End If

                ' Matching nodes are recursed into as well, so plans nested below a match are also
                ' found.
                PrintRecursive(cn, Knotenname, Unterscheidung)
            Next
        Catch ex As Exception
            ' An exception ends only this level's loop; the caller carries on with its next
            ' sibling.
            MsgBox("Fehler in Rekursion.  " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Reports a Nothing result as a rights warning and an Exception result by its message.
    ''' Otherwise it counts matching plan nodes into m_IDX and returns that value as a string, or ""
    ''' if anything throws.
    ''' </summary>
    Private Function GetInfoPlan(ByVal ds As TORTERIODataSource, rkvid As String, jahr As String, PluginManager As PlugInLib.PlugInManager) As String
        Dim retstr As String

        Try
            Dim lstNodes As Object = PluginManager.QueryInformation("nodes", "FMS Baum", "ThemeReportFiles")
            If lstNodes Is Nothing Then
                MsgBox("Abfrage an den FMS Baum war erfolglos! Bitte prüfen Sie ihre Systemrechte.", MsgBoxStyle.Exclamation, "Themenbericht")
            Else
                ' QueryInformation can return an Exception object instead of throwing, so this is
                ' checked before the result is iterated.
                If TypeOf lstNodes Is Exception Then
                    MsgBox(DirectCast(lstNodes, Exception).Message, MsgBoxStyle.Critical, "Themenbericht")

                Else
                    Dim Knotenname As String = ""
                    For Each n As TreeNode In lstNodes
                        PrintRecursive2(n, Knotenname, rkvid)
                    Next
                End If


            End If
            ' m_IDX is not reset in this method, so the value returned includes whatever it held
            ' before the call.
            retstr = m_IDX

        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Plandaten. ", ex)
            retstr = ""
        End Try
        Return retstr
    End Function

    ''' <summary>
    ''' Uses the same matching rule as PrintRecursive, but with rkvid instead of m_RKVID, and adds
    ''' one to m_IDX for each match instead of adding rows; three matches raise m_IDX by 3.
    ''' </summary>
    Private Function PrintRecursive2(n As TreeNode, Knotenname As String, rkvid As String) As Integer
        Dim cn As TreeNode
        Dim iCountDrw As Integer
        Try
            iCountDrw = 0
            For Each cn In n.Nodes

                If cn.Text.ToString.Length >= 6 AndAlso cn.Text.Substring(0, 6) = rkvid AndAlso cn.Parent.Text = "BRANDSCHUTZPLAENE" Then

                    m_IDX += 1
                    iCountDrw = iCountDrw + 1

                End If

                PrintRecursive2(cn, Knotenname, rkvid)
            Next

        Catch ex As Exception
            MsgBox("Fehler in Rekursion.  " & ex.Message)
        End Try

    End Function


End Class
