' Sets up and fills the main grid of this plug-in control. The constructor loads the permission
' policies, reads a few settings, registers dgBrand with DataGridViewServiceProvider and
' subscribes to session changes. On Load, the control is prepared first. CheckDataSource then
' binds m_datasource from the active project, fills the list and applies the starting filter, and
' LoadBerechtigung shows or hides columns and menu items by permission level. FillBrandList runs
' GetSQLBrsList, drops rows whose LIEGID the user may not read, and hands the result to the grid
' via m_dt. addRundgangToDGV can merge per-object Rundgang defect counts into such a table and
' build the display text columns.
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.Enumerations
Imports TORTERIO.PlugInLib
Imports TORTERIO.PlugInLib.CommonConstants
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.BLL
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports TORTERIO.RKVView.CommonUIControls.Dataview

Partial Public Class BRSMain
    Inherits AbstractPlugInUC


#Region "Types and Constants"

    ''' <summary>
    ''' Open report windows, keyed by Guid, so each one can be found again later.
    ''' </summary>
    Private m_ReportWindows As Dictionary(Of System.Guid, FReports) = New Dictionary(Of System.Guid, FReports)
    ''' <summary>
    ''' Starts at -1 before any row has been selected.
    ''' </summary>
    Private m_LastSelected_BRSId As Integer = -1
    Private m_FirstVisibleRowIndex As Integer = -1
    ''' <summary>
    ''' Set in the constructor from the setting RKVView.Brandschutzmanagement.DefIDGesendete, which
    ''' falls back to 0 when the setting is absent.
    ''' </summary>
    Private m_BSBDefID_Gesendete As Integer = 0

    Public Const ProvidedName As String = "Brandschutz"
    Public Const ProvidedNameBrandschutzbuch As String = "BrandschutzBuch"
    Public Const ProvidedNameBrandschutzbuchExtraReports As String = "BrandschutzBuchExtraReports"
    Public Const ProvidedNameBrandschutzVerwaltung As String = "BrandschutzVerwaltung"
    Public Const ProvidedNameBrandschutzMehrAls2Monate As String = "BrandschutzBuch2MonateZurueck"
    Public Const ProvidedNameBrandschutzEintragLoeschen As String = "BrandschutzEintragLoeschen"
    ''' <summary>
    ''' Shared rather than per instance, so every BRSMain constructor overwrites the policy that all
    ''' instances read through this property.
    ''' </summary>
    Public Shared Property SecPolicy2MonateZurueck As DRARALIOSecurityPolicy
        Get
            Return m_SecpolicyBrandschutzbuch2MonateZurueck
        End Get
        Set(value As DRARALIOSecurityPolicy)
            m_SecpolicyBrandschutzbuch2MonateZurueck = value
        End Set
    End Property
#End Region

    Private m_BrandschutzbuchObjektabhaengig As Boolean = False


    ''' <summary>
    ''' Policies are fetched once here. The other methods read the m_SecPolicy* fields, while
    ''' FillBrandList fetches its own copies again.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_SecPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameBrandschutzbuch)
        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameBrandschutzbuch)
        m_SecPolicyBrandschutzbuchExtraReports = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameBrandschutzbuchExtraReports)
        m_SecPolicyBrandschutzVerwaltung = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameBrandschutzVerwaltung)
        SecPolicy2MonateZurueck = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameBrandschutzMehrAls2Monate)
        m_SecPolicyBrandschutzEintragLoeschen = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameBrandschutzEintragLoeschen)

        ' Cached once per instance, so a change to this setting is only seen by controls created
        ' afterwards.
        m_BrandschutzbuchObjektabhaengig = FMBrandschutz.isBSBObjectDependent()

        m_BSBDefID_Gesendete = PropertyService.Get("RKVView.Brandschutzmanagement.DefIDGesendete", 0)

        ' Registered before any data is loaded, because FillBrandList later fills dgBrand through
        ' the same provider.
        TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgBrand)

        ' The handler is attached once for each instance when that instance is constructed.
        AddHandler SessionService.SessionValueChanged, AddressOf Me.OnSessionValueChanged
    End Sub

    Private Sub FLMain_DockChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' The order matters. InitializeControlState turns off AutoGenerateColumns before
    ''' CheckDataSource fills the grid. AddDocCat receives m_datasource only after CheckDataSource
    ''' has had the chance to set it. LoadBerechtigung runs last, so its column and menu visibility
    ''' is not overwritten by the earlier steps.
    ''' </summary>
    Private Sub FLMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitializeControlState()
        CheckDataSource()
        Dblayer.AddDocCat(m_datasource)

        LoadComboJahrCmnu()
        LoadComboMACmnu()
        LoadComboMonatCmnu()
        LoadHeader()
        LoadBerechtigung()
    End Sub

    ''' <summary>
    ''' The header is added to panTop and docked to fill it. Reports are switched off in the header,
    ''' and its help button is routed to cmdHelp_Click.
    ''' </summary>
    Private Sub LoadHeader()
        Dim objHeader As PlugInLib.ucHeader = New PlugInLib.ucHeader
        panTop.Controls.Add(objHeader)
        objHeader.Title = "Brandschutzmanagement"
        objHeader.ShowReports = False
        AddHandler objHeader.HelpClicked, AddressOf cmdHelp_Click
        objHeader.Dock = DockStyle.Fill

        ' The tablet-specific hiding runs here, after the header is in place, once on each load.
        TabletAnzeige()
    End Sub
    ''' <summary>
    ''' Does nothing when there is no active project, or when the project has no data source named
    ''' by My.Settings.DataSource. In that case the list, the filter combos and the filter stay
    ''' unfilled.
    ''' </summary>
    Private Sub CheckDataSource()
        If XMLProject.ActiveProject Is Nothing = False AndAlso XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource) Is Nothing = False Then
            m_datasource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)

            'BSBList erzeugen
            FillBrandList()

            'Filter section
            FillFilterCombos()
            InitFilter()
        End If
    End Sub
    ''' <summary>
    ''' Presets the owner filter to the text AUFGELASSEN with both checkboxes on. It then calls the
    ''' refresh click handler directly with Nothing as event args, so that handler must not rely on
    ''' e.
    ''' </summary>
    Private Sub InitFilter()
        chkFilEig.Checked = True
        cmbEig.Text = "AUFGELASSEN"

        chkFilter.Checked = True
        cmdRefreshFilter_Click(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Layout is suspended while the colours, the menu and the minimum size change, and resumed
    ''' with a full layout pass.
    ''' </summary>
    Private Sub InitializeControlState()

        Me.SuspendLayout()
        Me.BackColor = Color.White
        Me.ContainerFormMenu.Visible = False

        ' The container form is kept 10 pixels wider and 30 pixels taller than this control's
        ' minimum size.
        ContainerForm.MinimumSize = New Size(Me.MinimumSize.Width + 10, Me.MinimumSize.Height + 30)
        ContainerForm.Icon = DialogIcon

        ' Only the columns defined in the designer are shown. The code in this class looks columns
        ' up by those names, for example colBrandschutzbuch and colDelete.
        dgBrand.AutoGenerateColumns = False

        Me.ResumeLayout(True)

        FLMain_Resize(Me, New EventArgs)


    End Sub

    Private Sub FLMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' A lower GroupLevel grants more here. At 100 or below the administrative menu items are
    ''' enabled, below 9999 the extra columns and menus appear, and at 500 or below the delete
    ''' column can appear. Any exception thrown inside the Try ends the remaining settings without a
    ''' message.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            Me.cmnuQuartalsbericht.Visible = True

            ' AllowRead on the Brandschutzbuch policy controls both the grid column and the menu
            ' item for creating Eigenkontrollen.
            If m_SecPolicyBrandschutzbuch.AllowRead Then
                cmnEigenkontrollencreate.Enabled = True
                dgBrand.Columns("colBrandschutzbuch").Visible = True
            Else
                dgBrand.Columns("colBrandschutzbuch").Visible = False
                cmnEigenkontrollencreate.Enabled = False
            End If

            'DB-Aktualisierung nur Hauptverantwortlicher
            If m_SecPolicy.GroupLevel <= 100 Then
                cmnuFehlendeLiegenschaften.Enabled = True
                cmnuDatenuebernahme.Visible = True
                cmnProzCancel.Visible = True
                cmnuDefIDs.Visible = True
                cmnProzesseNeuStarten.Enabled = True
                BrandschutzbuchProzesseToolStripMenuItem.Enabled = True
                BrandschutzbuchEigenkontrollenToolStripMenuItem.Enabled = True
                cmdDeleteObjects.Visible = True
            Else
                cmnuFehlendeLiegenschaften.Enabled = False
                cmnuDatenuebernahme.Visible = False
                cmnProzCancel.Visible = False
                cmnProzesseNeuStarten.Enabled = False
                BrandschutzbuchProzesseToolStripMenuItem.Enabled = False
                BrandschutzbuchEigenkontrollenToolStripMenuItem.Enabled = False
                cmdDeleteObjects.Visible = False
            End If

            If m_SecPolicy.GroupLevel < 9999 Then
                dgBrand.Columns("colImageBrandschutz").Visible = True

            Else
                dgBrand.Columns("colImageBrandschutz").Visible = False

            End If

            If m_SecPolicyBrandschutzbuchExtraReports.GroupLevel < 9999 Then
                cmnuBSBUebersicht.Visible = True
                GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem.Visible = True
                GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem.Visible = True
                cmnuBSBRundgangMangelSumme.Visible = True
                cmnuAlleRundgangmaengel.Visible = True
                cmnuHistorie.Visible = True
            Else
                cmnuBSBUebersicht.Visible = False
                GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem.Visible = False
                GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem.Visible = False
                cmnuBSBRundgangMangelSumme.Visible = False
                cmnuAlleRundgangmaengel.Visible = False
                cmnuHistorie.Visible = False
            End If

            If m_SecPolicyBrandschutzVerwaltung.GroupLevel < 9999 Then
                cmnuRundgangmangelArt.Visible = True
                cmnuKlassifizierung.Visible = True
            Else
                cmnuRundgangmangelArt.Visible = False
                cmnuKlassifizierung.Visible = False
            End If

            ' The column is hidden first and shown only when both conditions hold. When the
            ' RKVView.Costumer setting is absent, the empty default passes the customer check.
            dgBrand.Columns("colDelete").Visible = False
            If m_SecPolicyBrandschutzEintragLoeschen.GroupLevel <= 500 AndAlso PropertyService.Get("RKVView.Costumer", "") <> "IMS" Then
                dgBrand.Columns("colDelete").Visible = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When the session value RKVView_MobileDevice is 1, the object-ID filter and the BSBSTV filter
    ''' are hidden, both their checkboxes and their combos. Any other value leaves all four controls
    ''' visible.
    ''' </summary>
    Private Sub TabletAnzeige()
        Try
            If SessionService.Get("RKVView_MobileDevice", 0) = 1 Then
                chkFilObjID.Visible = False
                cmbObjID.Visible = False

                chkFilterBSBSTV.Visible = False
                cbBSBStv.Visible = False
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(GarlaRen.BRSMain), "Fehler " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The rows come from GetSQLBrsList and are then trimmed per LIEGID by permission. The
    ''' permission policies are fetched fresh on each call, not taken from the fields the
    ''' constructor set.
    ''' </summary>
    Private Sub FillBrandList(Optional ByVal Fill As Boolean = True)
        Try
            m_datasource.OpenConnection()
            dgBrand.SuspendLayout()
            Dim dt As DataTable = m_datasource.RunQuery(GetSQLBrsList)

            Dim secPolicy As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
            Dim secPolicyLiegenschaft As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicySimpleDataProvider("Laenderecht")

            Dim secPolicyBrandschutzbuch As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutzbuch")


            ' Rows are only filtered when at least one of the two policies is above 100. If both
            ' are 100 or lower, every row is kept.
            If secPolicy.GroupLevel <= 100 AndAlso secPolicyBrandschutzbuch.GroupLevel <= 100 Then
                'return do nothing
            Else
                Dim arrDeleteRows As New ArrayList
                For Each dr As DataRow In dt.Rows
                    Try
                        ' The Brandschutz policy is checked first. The Brandschutzbuch policy
                        ' applies only when the Brandschutz level is 9999 or higher. If both
                        ' levels are 9999 or higher, no row is removed.
                        If secPolicy.GroupLevel < 9999 Then
                            If DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedName, dr.Item("LIEGID").ToString()).AllowRead = False Then
                                arrDeleteRows.Add(dr)
                            End If
                        ElseIf secPolicyBrandschutzbuch.GroupLevel < 9999 Then
                            If DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedNameBrandschutzbuch, dr.Item("LIEGID").ToString()).AllowRead = False Then
                                arrDeleteRows.Add(dr)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next

                ' Rows are collected first and removed in a second loop, because removing them
                ' from dt.Rows inside the For Each over the same collection would throw.
                For Each dr As DataRow In arrDeleteRows
                    dt.Rows.Remove(dr)
                Next

            End If

            ' LoadView runs before m_dt is replaced by the new table.
            LoadView()
            m_dt = dt
            TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Fill(dgBrand, m_dt)
            m_datasource.CloseConnection()
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Brandschutzübersichtsliste!", MsgBoxStyle.Critical)
        Finally
            dgBrand.ResumeLayout()
            If Not m_datasource Is Nothing Then
                m_datasource.CloseConnection()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' When ShowRundgaenge is on, this adds the per-object Rundgang defect counts to the table and
    ''' builds combined display strings. When it is off, only the related grid columns are hidden
    ''' and the table is returned unchanged.
    ''' </summary>
    Private Function addRundgangToDGV(dt As DataTable) As DataTable
        ' The setting is read as the string "False" by default and converted to Boolean. If the
        ' setting is absent, the else branch runs.
        If PropertyService.Get("RKVView.Brandschutz.ShowRundgaenge", "False") Then

            ' The query splits rkv_id into LIEGID (characters 1 to 6) and Objekt_ID (characters 8
            ' to 10). A null rkv_id becomes 000000 and 000. For example, 123456-007 gives 123456
            ' and 007, and a bare 123456 gives 123456 and 000. The first subquery counts defects
            ' over all years, the second only for the current year, and an open defect is one
            ' whose Behoben is not 1.
            Dim sql = "select
							SUBSTRING(isnull(mangelally.rkv_id,'000000-000'),1,6) LIEGID,
							case SUBSTRING(isnull(mangelally.rkv_id,'000000-000'),8,3) when '' then '000' else SUBSTRING(isnull(mangelally.rkv_id,'000000-000'),8,3) end Objekt_ID,
							isnull(countMangelRundgang, 0) countMangelRundgang,
							isnull(countMangelAlleJahreRundgang, 0) countMangelAlleJahreRundgang,
							isnull(countOffeneMangelRundgang, 0) countOffeneMangelRundgang,
							isnull(countOffeneMangelAlleJahreRundgang, 0) countOffeneMangelAlleJahreRundgang
							from
							(select rundg.rkv_id,
								(count(rundgman.AutoID) - COUNT(case isnull(rundgman.Behoben,0) when 1 then 1 else null end)) countOffeneMangelAlleJahreRundgang,
								count(rundgman.AutoID) countMangelAlleJahreRundgang
							From T_Brandschutzbuch_Rundgang rundg left Join T_Brandschutzbuch_RundgangMangel rundgman on rundg.AutoID = rundgman.RefIDRundgang
							Group By rundg.rkv_id)
							as mangelally
							Left Join
							(select rundg.rkv_id,
								(count(rundgman.AutoID) - COUNT(case rundgman.Behoben when 1 then 1 else null end)) countOffeneMangelRundgang,
								count(rundgman.AutoID) countMangelRundgang
							From T_Brandschutzbuch_Rundgang rundg left Join T_Brandschutzbuch_RundgangMangel rundgman on rundg.AutoID = rundgman.RefIDRundgang
							Where Year(rundg.CRDAT) = Year(GETDATE())
							Group By rundg.rkv_id)
							as mangelcurry on mangelally.rkv_id = mangelcurry.rkv_id
							order by mangelally.rkv_id"

            Dim dt_rundgang = m_datasource.RunQuery(sql)

            ' These text columns exist so that Merge, which adds any columns missing from the
            ' target, also brings them into dt before the loop fills them.
            dt_rundgang.Columns.Add("countMangelRundgangOverView")
            dt_rundgang.Columns.Add("countMangelRundgangAllYOverView")
            dt_rundgang.Columns.Add("sumMangelCurrY")
            dt_rundgang.Columns.Add("sumMangelAllY")


            ' The condition here is OrElse, unlike the AndAlso in FillBrandList. Filtering is
            ' skipped as soon as either policy is at level 100 or below.
            If m_SecPolicy.GroupLevel <= 100 OrElse m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then
                'return do nothing
            Else
                Dim arrDeleteRows As New ArrayList
                For Each dr As DataRow In dt_rundgang.Rows
                    Try
                        If m_SecPolicy.GroupLevel < 9999 Then
                            If DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedName, dr.Item("LIEGID").ToString()).AllowRead = False Then
                                arrDeleteRows.Add(dr)
                            End If
                        ElseIf m_SecPolicyBrandschutzbuch.GroupLevel < 9999 Then
                            If DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedNameBrandschutzbuch, dr.Item("LIEGID").ToString()).AllowRead = False Then
                                arrDeleteRows.Add(dr)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next

                For Each dr As DataRow In arrDeleteRows
                    dt_rundgang.Rows.Remove(dr)
                Next
            End If

            ' Both tables are keyed on LIEGID and Objekt_ID, so Merge updates the matching dt rows
            ' in place instead of appending them.
            dt_rundgang.PrimaryKey =
                New DataColumn() {
                dt_rundgang.Columns("LIEGID"),
                dt_rundgang.Columns("Objekt_ID")
                        }

            dt.PrimaryKey = New DataColumn() {
dt.Columns("LIEGID"),
dt.Columns("Objekt_ID")
        }

            ' A Rundgang row without a matching dt row is appended with no ObjektTYP value, and
            ' the loop below deletes such rows.
            dt.Merge(dt_rundgang)

            ' The loop runs over a Select() snapshot, so calling Delete on a row does not disturb
            ' the iteration.
            For Each dtr As DataRow In dt.Select()

                If IsDBNull(dtr("ObjektTYP")) Then
                    dtr.Delete()
                    Continue For
                End If

                Dim strLIEGID As String = If(IsDBNull(dtr.Item("LIEGID")), "NULL", dtr.Item("LIEGID"))
                Dim strObjktID As String = If(IsDBNull(dtr.Item("Objekt_ID")), "NULL", dtr.Item("Objekt_ID"))

                Dim countMangelRundgang As Integer = If(IsDBNull(dtr.Item("countMangelRundgang")), 0, dtr.Item("countMangelRundgang"))
                Dim countMangelAlleJahreRundgang As Integer = If(IsDBNull(dtr.Item("countMangelAlleJahreRundgang")), 0, dtr.Item("countMangelAlleJahreRundgang"))
                Dim countOffeneMangelRundgang As Integer = If(IsDBNull(dtr.Item("countOffeneMangelRundgang")), 0, dtr.Item("countOffeneMangelRundgang"))
                Dim countOffeneMangelAlleJahreRundgang As Integer = If(IsDBNull(dtr.Item("countOffeneMangelAlleJahreRundgang")), 0, dtr.Item("countOffeneMangelAlleJahreRundgang"))

                Dim countMangel As Integer = If(IsDBNull(dtr.Item("countMangel")), 0, dtr.Item("countMangel"))
                Dim countMangelAlleJahre As Integer = If(IsDBNull(dtr.Item("countMangelAlleJahre")), 0, dtr.Item("countMangelAlleJahre"))

                Dim countOffeneMangel As Integer = If(IsDBNull(dtr.Item("countOffeneMangel")), 0, dtr.Item("countOffeneMangel"))
                Dim countOffeneMangelAlleJahre As Integer = If(IsDBNull(dtr.Item("countOffeneMangelAlleJahre")), 0, dtr.Item("countOffeneMangelAlleJahre"))

                ' When all eight counts are 0 after the merge, the Rundgang counts are looked up
                ' again in dt_rundgang by comparing the keys as text. A null key is treated as
                ' NULL on both sides.
                If countMangelRundgang = 0 AndAlso countMangelAlleJahreRundgang = 0 AndAlso countOffeneMangelRundgang = 0 AndAlso countOffeneMangelAlleJahreRundgang = 0 AndAlso
                        countMangel = 0 AndAlso countMangelAlleJahre = 0 AndAlso countOffeneMangel = 0 AndAlso countOffeneMangelAlleJahre = 0 Then

                    For Each dtrRundgang As Object In dt_rundgang.Rows
                        Dim rundgangliegid = If(IsDBNull(dtrRundgang.Item("LIEGID")), "NULL", dtrRundgang.Item("LIEGID"))
                        Dim rundgangobjketid = If(IsDBNull(dtrRundgang.Item("Objekt_ID")), "NULL", dtrRundgang.Item("Objekt_ID"))

                        If strLIEGID = rundgangliegid AndAlso strObjktID = rundgangobjketid Then
                            countMangelRundgang = If(IsDBNull(dtrRundgang.Item("countMangelRundgang")), 0, dtrRundgang.Item("countMangelRundgang"))
                            countMangelAlleJahreRundgang = If(IsDBNull(dtrRundgang.Item("countMangelAlleJahreRundgang")), 0, dtrRundgang.Item("countMangelAlleJahreRundgang"))
                            countOffeneMangelRundgang = If(IsDBNull(dtrRundgang.Item("countOffeneMangelRundgang")), 0, dtrRundgang.Item("countOffeneMangelRundgang"))
                            countOffeneMangelAlleJahreRundgang = If(IsDBNull(dtrRundgang.Item("countOffeneMangelAlleJahreRundgang")), 0, dtrRundgang.Item("countOffeneMangelAlleJahreRundgang"))
                        End If

                    Next
                End If


                ' The format is total (open). For example, 4 defects with 1 open give 4 (1).
                dtr.Item("countMangelRundgangOverView") = countMangelRundgang & " (" & countOffeneMangelRundgang & ")"
                dtr.Item("countMangelRundgangAllYOverView") = countMangelAlleJahreRundgang & " (" & countOffeneMangelAlleJahreRundgang & ")"

                ' The current-year figures from the Rundgang counts and from countMangel are added
                ' together. For example, 3 Rundgang defects with 1 open plus 2 other defects with
                ' 1 open give 5 (2).
                dtr.Item("sumMangelCurrY") = (countMangelRundgang + countMangel) & " (" & (countOffeneMangel + countOffeneMangelRundgang) & ")"
                dtr.Item("sumMangelAllY") = (countMangelAlleJahreRundgang + countMangelAlleJahre) & " (" & (countOffeneMangelAlleJahre + countOffeneMangelAlleJahreRundgang) & ")"

            Next
            ' AcceptChanges removes the deleted rows for good and marks the changed rows as
            ' unchanged.
            dt.AcceptChanges()
        Else
            ' These columns are hidden only in this branch. When the setting is on, their
            ' visibility is left as it was.
            dgBrand.Columns("countMangelRundgangOverView").Visible = False
            dgBrand.Columns("countMangelRundgangAllYOverView").Visible = False
            dgBrand.Columns("sumMangelCurrY").Visible = False
            dgBrand.Columns("sumMangelAllY").Visible = False
            dgBrand.Columns("colMangel_RG").Visible = False
        End If
        Return dt
    End Function

End Class
