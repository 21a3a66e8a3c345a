' Context-menu handlers and header helpers for the Brandschutzbuch user control. Most handlers
' build an FReports preview window for the "BRANDB" report group. They fill its SQL parameters
' from the control's current selection (m_RKVID, m_ObjID, m_BrandbuchId and the year combo), lock
' the report choice, then show and run it. LoadUeberschrift fills the shared BSBAdresse and
' Ueberschrifttext, and the main report reads BSBAdresse, so its address reflects the last header
' loaded. Each handler catches its own exceptions and reports them through LogHandler.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.PlugInLib
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.Resources.ResourceManager
Imports TORTERIO.XMLStructure

Partial Public Class ucBrandschutzbuch
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Same shape as the standard EventHandler: a sender and EventArgs.
    ''' </summary>
    Public Delegate Sub BrandschutzEndeEventHandler(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Prints the main book, adding the fire safety officers and their deputies as report
    ''' parameters alongside the SQL parameters.
    ''' </summary>
    Private Sub cmnBrandschutzbuch_Click(sender As Object, e As EventArgs) Handles cmnBrandschutzbuch.Click
        Try
            Dim paramInnen As String() = {"000000-000-000"}
            Dim reppath As String = PlugInManager.ReportsPath

            Dim r As New FReports(reppath, "BRANDB", paramInnen, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.DO_PREVIEW)
            r.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.RKVID

            r.SQLParameters.Add("@selrkvids", m_RKVID)
            r.SQLParameters.Add("@brandbuchid", m_BrandbuchId)
            r.SQLParameters.Add("@jahr", cbjahr.SelectedValue)
            r.SQLParameters.Add("@CatId", CStr(701))
            r.SQLParameters.Add("@Wid", CStr(120))
            ' The category count depends only on the RKVID's length: a six-character id such as
            ' "123456" sends 8, any other length sends 12.
            If (m_RKVID.ToString.Length = 6) Then
                r.SQLParameters.Add("@CntFuerKat", CStr(8))
            Else
                r.SQLParameters.Add("@CntFuerKat", CStr(12))
            End If

            Dblayer.LoadParameterReportEmailTel(m_ds, r)

            'Brandschutzbeauftragten und Stv drucken
            Dim bsbbeauft As String = ""
            Dim sSQL As String = ""
            ' With object-dependent books and a real object selected (ObjID not "000"), only that
            ' object's row is read. Otherwise the RKVID is used as liegid, and distinct values
            ' across all its objects are read, so several people can appear. Single quotes are
            ' doubled to keep the values inside the SQL literals.
            If m_BrandschutzbuchObjektabhaengig And m_ObjID <> "000" Then
                'wenn Objektabhaengig und Objekt ausgewählt
                sSQL = "select BRAND_BEAUF from t_objekt where liegid='" + Replace(m_LiegID, "'", "''") + "' and objid='" + Replace(m_ObjID, "'", "''") + "' "
            Else
                'viele Benutzer möglich 
                sSQL = "select distinct BRAND_BEAUF from t_objekt where liegid='" + Replace(m_RKVID, "'", "''") + "'"
            End If
            Dim dt As Data.DataTable = m_ds.RunQuery(sSQL)
            For Each ro As Data.DataRow In dt.Rows
                ' Each field holds personnel numbers separated by semicolons. Each number is
                ' mapped to an ident and followed by a comma, so "A;B" contributes
                ' "identA,identB,".
                Dim user() As String = ro("BRAND_BEAUF").ToString.Split(";"c)
                For i As Integer = 0 To user.Length - 1
                    bsbbeauft += FMCommon.GetIdentFromPNR(m_ds, user(i)) + ","
                Next
            Next
            ' Drops the trailing comma(s). When the query returns no rows, the string stays empty.
            bsbbeauft = bsbbeauft.TrimEnd(","c)

            ' Builds the deputy list the same way from BRAND_VERTRET, reusing sSQL and dt.
            Dim bsbbeauftstv As String = ""
            If m_BrandschutzbuchObjektabhaengig And m_ObjID <> "000" Then
                'wenn Objektabhaengig und Objekt ausgewählt
                sSQL = "select BRAND_VERTRET from t_objekt where liegid='" + Replace(m_LiegID, "'", "''") + "' and objid='" + Replace(m_ObjID, "'", "''") + "' "
            Else
                'viele Benutzer möglich 
                sSQL = "select distinct BRAND_VERTRET from t_objekt where liegid='" + Replace(m_RKVID, "'", "''") + "'"
            End If
            dt = m_ds.RunQuery(sSQL)
            For Each ro As Data.DataRow In dt.Rows
                Dim user() As String = ro("BRAND_VERTRET").ToString.Split(";"c)
                For i As Integer = 0 To user.Length - 1
                    bsbbeauftstv += FMCommon.GetIdentFromPNR(m_ds, user(i)) + ","
                Next
            Next
            bsbbeauftstv = bsbbeauftstv.TrimEnd(","c)
            ' Upper bound 2 gives three slots, one per report parameter below.
            Dim bsbParameters(2) As Microsoft.Reporting.WinForms.ReportParameter

            ' BSBAdresse is the shared field set by LoadUeberschrift, so it must have been loaded
            ' for the current selection beforehand.
            bsbParameters(0) = New Microsoft.Reporting.WinForms.ReportParameter("wirtschaftseinheit", BSBAdresse)
            r.ReportParameters.Add(bsbParameters(0))
            bsbParameters(1) = New Microsoft.Reporting.WinForms.ReportParameter("brandschutzbeauftragter", bsbbeauft)
            r.ReportParameters.Add(bsbParameters(1))
            bsbParameters(2) = New Microsoft.Reporting.WinForms.ReportParameter("brandschutzbeauftragterstv", bsbbeauftstv)
            r.ReportParameters.Add(bsbParameters(2))

            ' The customer setting defaults to "", so only the exact value "SelviVo" switches to
            ' the alternative layout.
            If PropertyService.Get(Of String)("RKVView.Costumer", "") = "SelviVo" Then
                'Sonderfall
                r.SelectedReport = "Brandschutzbuch_SelviVo"
            Else
                r.SelectedReport = "Brandschutzbuch"
            End If
            ' Keeps the user on the report chosen here, since the parameters above only fit that
            ' report.
            r.SelectReportEnabled = False
            ' Subscribed before RunReport, so the dataset update raised during the run reaches
            ' UpdateReportDatasetBrandschutzbuch.
            Dim objResult As UpdateReportDataSetHandler = AddressOf UpdateReportDatasetBrandschutzbuch
            AddHandler r.UpdateReportDataSetEvent, objResult
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Bericht " + ex.Message, ex)
        End Try
    End Sub


    Private Sub cmnuKeineMangel_Click(sender As Object, e As EventArgs) Handles cmnuKeineMangel.Click
        Try
            Dim paramInnen As String() = {"000000-000-000"}
            Dim reppath As String = PlugInManager.ReportsPath

            Dim r As New FReports(reppath, "BRANDB", paramInnen, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.DO_PREVIEW)
            r.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.RKVID

            r.SQLParameters.Add("@id", m_RKVID)

            Dblayer.LoadParameterReportEmailTel(m_ds, r)

            r.SelectedReport = "Brandschutzbuch - Keine Mängel"

            r.SelectReportEnabled = False
            Dim objResult As UpdateReportDataSetHandler = AddressOf UpdateReportDatasetBrandschutzbuch
            AddHandler r.UpdateReportDataSetEvent, objResult
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " + vbNewLine + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns hover texts to the four toolbar buttons. A failure is only logged, not shown to the
    ''' user.
    ''' </summary>
    Private Sub SetTooltip()
        Try
            ToolTip1.SetToolTip(cmdPrint, "Brandschutzbuch drucken")
            ToolTip1.SetToolTip(cmdCopy, "Brandschutzbuch kopieren")
            ToolTip1.SetToolTip(cmdAddBrandbuch, "Brandschutzbuch erstellen")
            ToolTip1.SetToolTip(cmdDelete, "Brandschutzbuch löschen")

        Catch ex As Exception
            LogHandler.LogError(GetType(ucBrandschutzbuch), "Fehler beim Setzen der Tooltips", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so every instance of the control reads and writes the same header text.
    ''' </summary>
    Public Shared Property Ueberschrifttext() As String
        Get
            Return m_Ueberschrifttext
        End Get
        Set(ByVal value As String)
            m_Ueberschrifttext = value
        End Set
    End Property

    ''' <summary>
    ''' Joins the property data and the object data into BSBAdresse, looking the object up by the
    ''' key "LiegID-ObjID". It then prefixes the year to form the header. On failure, both shared
    ''' fields keep their previous values.
    ''' </summary>
    Public Shared Sub LoadUeberschrift(ds As TORTERIODataSource, LiegID As String, ObjID As String, Jahr As String)
        Try
            BSBAdresse = BLL.FMLiegenschaftsLayer.GetLiegDaten(ds, LiegID, False, False) + ";  Objekt(" + ObjID + "): " _
            + BLL.FMObjektLayer.GetObjektDaten(ds, LiegID + "-" + ObjID.ToString(), False)
            Ueberschrifttext = "Brandschutzbuch " + Jahr + " / " + BSBAdresse
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Setzen der Überschrift " + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a modal lookup list for the responsible-person values of the current user. It is
    ''' disposed right after it closes, since ShowDialog does not dispose it.
    ''' </summary>
    Private Sub cmnuVerantwortlicher_Click(sender As Object, e As EventArgs) Handles cmnuVerantwortlicher.Click
        Dim frmLookup As Form = New TORTERIO.BLL.FLookup(m_ds, "Brandschutz", "Rundgangmangel", "Behebungsverantwortlicher", DRARALIOSecurityProvider.CurrentUser.ID, "value_str")
        frmLookup.StartPosition = FormStartPosition.CenterParent
        frmLookup.Icon = BRSMain.DialogIcon
        frmLookup.ShowDialog()
        frmLookup.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the hours report. Unlike the other reports, it attaches no dataset update handler.
    ''' </summary>
    Private Sub cmnBrandschutzbuchStundenaufwand_Click(sender As Object, e As EventArgs) Handles cmnBrandschutzbuchStundenaufwand.Click
        Try
            Dim paramInnen As String() = {"000000-000-000"}
            Dim reppath As String = PlugInManager.ReportsPath

            Dim r As New FReports(reppath, "BRANDB", paramInnen, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.DO_PREVIEW)
            r.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.RKVID

            ' Takes the first six characters of the RKVID. An id shorter than six characters
            ' throws, and the Catch below shows that as a report error.
            r.SQLParameters.Add("@StundenLiegID", m_RKVID.Substring(0, 6))
            r.SQLParameters.Add("@StundenObjID", m_ObjID)
            r.SQLParameters.Add("@brandbuchid", m_BrandbuchId)
            r.SQLParameters.Add("@jahr", cbjahr.SelectedValue)

            r.SelectedReport = "Brandschutzbuch - Stundenaufwand"

            r.SelectReportEnabled = False
            r.Show()
            r.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Bericht " + ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the four quarter handlers in order, each producing its own output. An exception
    ''' escaping one of them skips the remaining quarters.
    ''' </summary>
    Private Sub cmnWholeYear_Click(sender As Object, e As EventArgs) Handles cmnWholeYear.Click
        Try
            cmnQuartal1_Click(sender, e)
            cmnQuartal2_Click(sender, e)
            cmnQuartal3_Click(sender, e)
            cmnQuartal4_Click(sender, e)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " + ex.Message, ex)
        End Try
    End Sub
End Class
