' Shows the monthly self-inspections for one Brandschutzbuch, year and RKVID in a grid, where they
' can be viewed, ticked and saved. On load, the norm and group filters are bound, the grid columns
' are built, the rows are queried through Dblayer, and the security policies decide which parts
' can be edited or seen. Each month checkbox is locked or unlocked during cell formatting by
' comparing its month with a time snapshot taken at construction. Clicking a month may first ask
' to set a schedule and may open the protocol form. Edits stay in the shared table m_dt until
' Speichern writes every modified row and its twelve month flags and then accepts the changes;
' every LoadDaten replaces m_dt, so pending edits must be saved before a reload to survive.
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.RKVView.CommonUIControls.Tools

Public Class ucEigenkontrolle

    ''' <summary>
    ''' Raised after the close button (with an optional save) or after cmdAbschließen has saved, so
    ''' the containing code can react to the control being finished.
    ''' </summary>
    Public Event EigenkontrolleEnde(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim m_ds As TORTERIODataSource
    Dim m_BrandBuchId As Integer
    ''' <summary>
    ''' Year kept as a string; it is converted implicitly wherever it meets a number, as in New
    ''' Date(m_jahr, ...) and m_now.Year &lt;&gt; m_jahr, so it must hold a numeric year or those
    ''' steps throw.
    ''' </summary>
    Dim m_jahr As String
    ''' <summary>
    ''' Object id used for queries, person assignment and reports; the stored-procedure calls cut it
    ''' with Substring(0, 6) and Substring(7, 3), so it needs at least six characters, and at least
    ''' ten whenever it is longer than six.
    ''' </summary>
    Dim m_rkvid As String
    ''' <summary>
    ''' Table currently bound to the grid; LoadDaten replaces it and Speichern reads its RowState
    ''' values, so unsaved edits vanish with every reload.
    ''' </summary>
    Dim m_dt As DataTable
    ''' <summary>
    ''' Id of the logged-in user, passed to the update and insert calls made while saving; stays 0
    ''' when there is no current user at load.
    ''' </summary>
    Dim m_uid As Integer
    Dim m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Dim m_pluginmanager As TORTERIO.PlugInLib.PlugInManager
    ''' <summary>
    ''' Back colour given to month cells that cell formatting has locked.
    ''' </summary>
    Dim tcolorNot As Color = Color.LightGray
    ''' <summary>
    ''' Read from the setting RKVView.Brandschutzbuch.ShowMangelFormWennKlick with default True;
    ''' when False, ticking a month never opens the protocol form.
    ''' </summary>
    Dim m_ShowMangelFormByClick As Boolean = True
    ''' <summary>
    ''' Set by dgvCellKlickMonate on each month click and read right after in CellMouseClick; it is
    ''' False only when the user declined to set a missing schedule, which skips the protocol form
    ''' for that click.
    ''' </summary>
    Private m_NeueEintrag As Boolean = True
    ''' <summary>
    ''' Time snapshot taken once in the constructor; the month window and every lock rule compare
    ''' against it, so a control left open across midnight or a month end keeps using the old date.
    ''' </summary>
    Private m_now As Date
    Dim m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung As DRARALIOSecurityPolicy
    Dim m_SecPolicyStundenaufwand As DRARALIOSecurityPolicy
    Dim m_objid As String

    ''' <summary>
    ''' Stores the context values and reads everything that does not need the control to be shown:
    ''' three inherited security policies, the click setting and the time snapshot.
    ''' AutoGenerateColumns is turned off so the grid shows only the columns LoadStruktur adds by
    ''' name, which the other handlers look up by those names.
    ''' </summary>
    Public Sub New(ByVal ds As TORTERIODataSource, ByVal BrandbuchId As Integer, ByVal jahr As String, ByVal RKVID As String, ByVal pluginmanager As TORTERIO.PlugInLib.PlugInManager, ByVal ObjID As String)
        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        dgEigenkontrolleEingabe.AutoGenerateColumns = False

        m_ds = ds
        m_pluginmanager = pluginmanager
        m_BrandBuchId = BrandbuchId
        m_jahr = jahr
        m_rkvid = RKVID
        m_objid = ObjID

        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzbuchEigenkontrolleMitPersonenzuweisung")
        m_SecPolicyStundenaufwand = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzbuchStundenaufwand")

        m_ShowMangelFormByClick = TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Brandschutzbuch.ShowMangelFormWennKlick", True)

        ' Registers the grid with the shared helper; LoadDaten later fills it through the same
        ' helper.
        DataGridViewServiceProvider.Register(dgEigenkontrolleEingabe)
        m_now = Now()


    End Sub

    ''' <summary>
    ''' Load order matters: the norm and group combos are bound first, then the columns are built,
    ''' then data is loaded and permissions are applied. The group and month-range handlers are
    ''' attached only afterwards, so binding the group combo inside LoadCombo cannot start LoadDaten
    ''' before the columns exist.
    ''' </summary>
    Private Sub ucEigenkontrolle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Not DRARALIOSecurityProvider.CurrentUser Is Nothing Then
                m_uid = DRARALIOSecurityProvider.CurrentUser.ID
            End If
            LoadNorm()
            LoadStruktur()

            LoadDaten()
            SetButtonsEnabled(False)
            LoadBerechtigung()
            AddHandler cbObergruppen.SelectedIndexChanged, AddressOf cbObergruppen_SelectedIndexChanged
            AddHandler nupVon.ValueChanged, AddressOf nupVon_ValueChanged
            AddHandler nupBis.ValueChanged, AddressOf nupBis_ValueChanged

            ' Sets the visible month window from two months back to three ahead, clamped to the
            ' year so AddMonths cannot wrap. In May the window is 3 to 8, in January 1 to 4, and
            ' in November 9 to 12; unclamped, AddMonths(3) in November would give 2. Because the
            ' handlers are attached by now, these assignments run AusblendenSpalten and, when
            ' chkAusgabe is checked, LoadDaten.
            If m_now.Month < 3 Then
                nupVon.Value = 1
            Else
                nupVon.Value = m_now.AddMonths(-2).Month
            End If
            If m_now.Month > 9 Then
                nupBis.Value = 12
            Else
                nupBis.Value = m_now.AddMonths(3).Month
            End If
            Dim grouplevel = m_SecPolicyStundenaufwand.GroupLevel
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Daten." & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the norm combo to the norms that have self-inspections, after FMCommon is called to
    ''' add a 'keine Normeinschränkung' entry. DisplayMember and ValueMember are set before
    ''' DataSource so the combo shows Norm and yields autoid. Selection changes on cbNorm, including
    ''' those from binding, run LoadCombo.
    ''' </summary>
    Private Sub LoadNorm()
        Try
            Dim dt = Dblayer.GetNormenEigenkontrollen(m_ds)
            cbNorm.DisplayMember = "Norm"
            cbNorm.ValueMember = "autoid"
            FMCommon.InsertLeerzeileToDatatable(dt, "autoid", "Norm", "keine Normeinschränkung")
            cbNorm.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Laden der Normen " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every norm change rebuilds the group list, because the groups are queried for the selected
    ''' norm.
    ''' </summary>
    Private Sub cbNorm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbNorm.SelectedIndexChanged
        LoadCombo()
    End Sub
    ''' <summary>
    ''' Loads the groups for the selected norm and inserts an 'Alle' row with autoid -1 at index 0,
    ''' so the first entry carries -1, and that value is passed to GetBrandEigenkontrollen as
    ''' cbObergruppen.SelectedValue. Once the Load handler has attached
    ''' cbObergruppen_SelectedIndexChanged, rebinding here also reloads the grid.
    ''' </summary>
    Private Sub LoadCombo()
        Try

            Dim dt = Dblayer.GetBrandschutzObergruppen(m_ds, cbNorm.SelectedValue)

            Dim dr As DataRow
            dr = dt.NewRow
            dr("autoid") = "-1"
            dr("Obergruppenname") = "Alle"
            dt.Rows.InsertAt(dr, 0)


            cbObergruppen.DisplayMember = "Obergruppenname"
            cbObergruppen.ValueMember = "autoid"
            cbObergruppen.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Laden der Obergruppen " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds every grid column by hand in a fixed order, and the order matters. CellPainting skips
    ''' column indexes 0 to 5 (colAutoID through colHinweis), and other handlers find columns by the
    ''' names given here. The person columns exist only when the person-assignment policy's
    ''' GroupLevel is 100 or below, so code touching colPNR, colIdents or colAbschnitte must allow
    ''' for their absence. An exception ends column setup silently and leaves only the columns added
    ''' before it.
    ''' </summary>
    Private Sub LoadStruktur()
        Try
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colAutoID", "autoid2", "autoID", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, True)
            ' Hidden but needed: ShowMangelForm and the colZuweisungen click read the row's autoid
            ' from this column.
            dgEigenkontrolleEingabe.Columns("colAutoID").Visible = False
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colNorm", "Norm", "normtext", 10, 85, DataGridViewAutoSizeColumnsMode.None, True, True)
            dgEigenkontrolleEingabe.Columns("colNorm").DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colObergrp", "Obergruppe", "obergruppenname", 10, 125, DataGridViewAutoSizeColumnsMode.None, True, True)
            dgEigenkontrolleEingabe.Columns("colObergrp").DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colInhalt", "Inhalt", "inhalt", 10, 200, DataGridViewAutoSizeColumnsMode.None, True, True)
            dgEigenkontrolleEingabe.Columns("colInhalt").DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colZiel", "Ziel", "zielsetzung", 10, 300, DataGridViewAutoSizeColumnsMode.None, True, True)
            dgEigenkontrolleEingabe.Columns("colZiel").DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colHinweis", "Hinweis", "hinweis", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True)
            dgEigenkontrolleEingabe.Columns("colHinweis").DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colAnmerkung", "Anmerkung", "anmerkung", 250, 180, DataGridViewAutoSizeColumnsMode.None, False, True)
            dgEigenkontrolleEingabe.Columns("colAnmerkung").DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colKontrollen", "Kontrollen", "kontrollejahr", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True)

            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colZustaendig", "Zuständig", "zustaendig", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, False)


            ucBrandschutzbuch.dgAddLinkColumn(dgEigenkontrolleEingabe, "colMangelCNT", "MangelCNT", "mangelcnt", 70, DataGridViewAutoSizeColumnsMode.None, True, False)

            ucBrandschutzbuch.dgAddLinkColumn(dgEigenkontrolleEingabe, "colMangelCNTBehoben", "MangelCNTbehoben", "mangelcntbehoben", 70, DataGridViewAutoSizeColumnsMode.None, True, False)

            ucBrandschutzbuch.dgAddLinkColumn(dgEigenkontrolleEingabe, "colMangel", "Protokoll", "mangel", 70, DataGridViewAutoSizeColumnsMode.None, True, True)

            ' The status image starts red for every row; CellFormatting swaps in green or blank
            ' depending on the defect counts.
            Dim dgImgColumn As New DataGridViewImageColumn()
            dgImgColumn.Image = My.Resources.red
            dgImgColumn.Name = "colStatus"
            dgImgColumn.Width = 30
            dgImgColumn.HeaderText = ""
            dgEigenkontrolleEingabe.Columns.Add(dgImgColumn)
            If m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel <= 100 Then
                FMCommon.AddImageColumnToDG(dgEigenkontrolleEingabe, "colPNR", My.Resources.PersonSelect, 25)
                FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colIdents", "zugewiesene Person", "idents", 100, 150, DataGridViewAutoSizeColumnsMode.None, True, True)
                FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colAbschnitte", "Brandabschnitte", "Brandabschnitt", 100, 150, DataGridViewAutoSizeColumnsMode.None, True, True)

            End If

            ' One bound checkbox per month. CellFormatting locks them, CellPainting blanks those
            ' without a schedule, CellMouseClick toggles them, and SchreibenCheckboxen saves them
            ' under German month names.
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colJan", "Jan", "jan", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colFeb", "Feb", "Feb", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colMar", "Mar", "Mar", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colApr", "Apr", "Apr", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colMai", "Mai", "Mai", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colJun", "Jun", "Jun", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colJul", "Jul", "Jul", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colAug", "Aug", "Aug", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colSep", "Sep", "Sep", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colOkt", "Okt", "Okt", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colNov", "Nov", "Nov", 32, DataGridViewAutoSizeColumnsMode.None, False, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolleEingabe, "colDez", "Dez", "Dez", 32, DataGridViewAutoSizeColumnsMode.None, False, True)

            FMCommon.AddImageColumnToDG(dgEigenkontrolleEingabe, "colZuweisungen", My.Resources.info, 25)
            dgEigenkontrolleEingabe.Columns("colZuweisungen").ToolTipText = "Abgeschlossene anzeigen"

            ' Unbound text columns (their data property is empty) whose cells drvUmwandlungChk
            ' fills with 'X' or an empty string from the matching checkbox column; each name is
            ' the checkbox column name plus 'Chk'.
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colJanChk", "Jan", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colFebChk", "Feb", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colMarChk", "Mar", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colAprChk", "Apr", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colMaiChk", "Mai", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colJunChk", "Jun", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colJulChk", "Jul", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colAugChk", "Aug", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colSepChk", "Sep", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colOktChk", "Okt", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colNovChk", "Nov", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)
            FMCommon.AddTextboxColumnToDG(dgEigenkontrolleEingabe, "colDezChk", "Dez", "", 10, 35, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.TopCenter)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Queries the rows for the current book, year, group, object, norm, chkAusgabe flag and month
    ''' range, optionally narrows them to the current user, and then replaces m_dt and refills the
    ''' grid. Changes still pending in the old m_dt are dropped, which is why the click paths call
    ''' Speichern before they reload.
    ''' </summary>
    Private Sub LoadDaten()
        Try
            lbBrandschutzbuch.Text = ucBrandschutzbuch.Ueberschrifttext

            Dim dt As New DataTable
            dt = Dblayer.GetBrandEigenkontrollen(m_ds, m_BrandBuchId, m_jahr, cbObergruppen.SelectedValue, m_rkvid, cbNorm.SelectedValue, chkAusgabe.Checked, nupVon.Value.ToString, nupBis.Value.ToString)
            ' Users whose person-assignment GroupLevel is 100 or below, or exactly 9999, see every
            ' row. Everyone else sees only the rows whose pnrs field contains their own PNR, as
            ' decided by Dblayer.ContainsPnr. This branch reads CurrentUser.PNR, so it needs a
            ' logged-in user.
            If m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel <= 100 Or m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel = 9999 Then

            Else

                ' Rows are collected first and removed after the loop, because removing from
                ' dt.Rows inside the For Each would change the collection being enumerated and
                ' raise an exception.
                Dim zuEntfernendeDRs As New ArrayList
                For Each dr As DataRow In dt.Rows
                    Dim pnr As String = DRARALIOSecurityProvider.CurrentUser.PNR
                    If Not Dblayer.ContainsPnr(dr("pnrs").ToString, pnr) Then
                        zuEntfernendeDRs.Add(dr)
                    End If
                Next

                For Each idr As DataRow In zuEntfernendeDRs
                    dt.Rows.Remove(idr)
                Next
            End If
            m_dt = dt
            DataGridViewServiceProvider.Fill(dgEigenkontrolleEingabe, m_dt)
            tbtext.BackColor = Color.FromArgb(252, 185, 151)


        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Applies the Brandschutzbuch policy. Without write permission, the grid becomes read-only and
    ''' the definition button is disabled; with write permission but a GroupLevel of exactly 200,
    ''' only the grid becomes read-only. The automatic-assignment button follows the same GroupLevel
    ''' threshold of 100 that adds the person columns in LoadStruktur.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try

            If m_SecPolicyBrandschutzbuch.AllowWrite Then
                If m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then

                    dgEigenkontrolleEingabe.ReadOnly = True
                Else

                End If
            Else
                dgEigenkontrolleEingabe.ReadOnly = True
                cmdDefEigenkontrollen.Enabled = False
            End If
            If m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel <= 100 Then
                cmdAutomZuweisung.Visible = True
            Else
                cmdAutomZuweisung.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Runs whenever a cell is formatted, so besides changing displayed values it recomputes each
    ''' month cell's ReadOnly flag on every repaint. colZiel and colKontrollen pass through
    ''' unchanged. For the month columns, the day used for the lock check is today's day plus two,
    ''' capped to the month's length so New Date never gets an invalid day; January uses today's day
    ''' without the addition.
    ''' </summary>
    Private Sub dgEigenkontrolleEingabe_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgEigenkontrolleEingabe.CellFormatting
        Try
            If e.RowIndex >= 0 Then
                Dim tcolorNotTemp As Color
                Dim DarfGesetztWerden As Integer = 1
                Dim DarfGesetztWerdenDatum As Integer

                If Not (dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colZiel" OrElse dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colKontrollen") Then
                    If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colMangel" Then
                        Dim vRow As DataRowView
                        vRow = dgEigenkontrolleEingabe.Rows(e.RowIndex).DataBoundItem()
                        ' Appends the protocol count, so a value x with protokollcnt 2 displays as
                        ' 'x (2)'.
                        e.Value = e.Value & " (" & vRow("protokollcnt") & ")"
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colStatus" Then
                        ' Green when the defect count equals the resolved count. The zero check
                        ' runs second, so a row with 0 defects and 0 resolved ends up blank, not
                        ' green. The lowercase 'colmangelcnt' still finds colMangelCNT because
                        ' grid column names are matched without regard to case.
                        If dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colmangelcnt").Value = dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colMangelCNTBehoben").Value Then
                            e.Value = My.Resources.green
                        End If
                        If dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colmangelcnt").Value = 0 Then
                            e.Value = My.Resources.blank_gif
                        End If
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colJan" Then

                        If m_now.Day > 31 Then
                            DarfGesetztWerden = 31
                        Else
                            DarfGesetztWerden = m_now.Day
                        End If
                        CellReadonlySetzen("colJan", e.RowIndex, 1, DarfGesetztWerden, e)
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colFeb" Then
                        ' February caps at 28 even in leap years: on the 27th, 27 + 2 = 29 is
                        ' reduced to 28, while on the 10th the day becomes 12.
                        If m_now.Day + 2 > 28 Then
                            DarfGesetztWerden = 28
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If


                        CellReadonlySetzen("colFeb", e.RowIndex, 2, DarfGesetztWerden, e)

                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colMar" Then
                        If m_now.Day + 2 > 31 Then
                            DarfGesetztWerden = 31
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If

                        CellReadonlySetzen("colMar", e.RowIndex, 3, DarfGesetztWerden, e)
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colApr" Then
                        If m_now.Day + 2 > 30 Then
                            DarfGesetztWerden = 30
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If


                        CellReadonlySetzen("colApr", e.RowIndex, 4, DarfGesetztWerden, e)
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colMai" Then
                        If m_now.Day + 2 > 31 Then
                            DarfGesetztWerden = 31
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If

                        CellReadonlySetzen("colMai", e.RowIndex, 5, DarfGesetztWerden, e)
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colJun" Then
                        If m_now.Day + 2 > 30 Then
                            DarfGesetztWerden = 30
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If

                        CellReadonlySetzen("colJun", e.RowIndex, 6, DarfGesetztWerden, e)

                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colJul" Then
                        If m_now.Day + 2 > 31 Then
                            DarfGesetztWerden = 31
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If

                        CellReadonlySetzen("colJul", e.RowIndex, 7, DarfGesetztWerden, e)
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colAug" Then
                        If m_now.Day + 2 > 31 Then
                            DarfGesetztWerden = 31
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If

                        CellReadonlySetzen("colAug", e.RowIndex, 8, DarfGesetztWerden, e)

                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colSep" Then
                        If m_now.Day + 2 > 30 Then
                            DarfGesetztWerden = 30
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If
                        CellReadonlySetzen("colSep", e.RowIndex, 9, DarfGesetztWerden, e)

                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colOkt" Then
                        If m_now.Day + 2 > 31 Then
                            DarfGesetztWerden = 31
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If

                        CellReadonlySetzen("colOkt", e.RowIndex, 10, DarfGesetztWerden, e)

                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colNov" Then
                        If m_now.Day + 2 > 30 Then
                            DarfGesetztWerden = 30
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If
                        ' November and December are decided here rather than in
                        ' CellReadonlySetzen. For November, AddMonths(1) always lands in month 12,
                        ' which no current month exceeds, so the first test never holds. The cell
                        ' is therefore locked only when the current year differs from m_jahr and
                        ' the two-months-back policy level is at least 9999; otherwise the else
                        ' branch makes it editable.
                        Dim NovDate As New Date(m_jahr, CInt("11"), DarfGesetztWerden)
                        If (NovDate.AddMonths(1).Month < m_now.Month AndAlso NovDate.AddMonths(1).Year = m_now.Year) OrElse (m_now.Year <> m_jahr AndAlso NovDate.Month < 12) Then


                            If BRSMain.SecPolicy2MonateZurueck.GroupLevel >= 9999 Then
                                dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colNov").ReadOnly = True
                                e.CellStyle.BackColor = tcolorNot
                            End If
                        Else
                            dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colNov").ReadOnly = False
                        End If
                    ElseIf dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colDez" Then
                        If m_now.Day + 2 > 31 Then
                            DarfGesetztWerden = 31
                        Else
                            DarfGesetztWerden = m_now.Day + 2
                        End If
                        ' For December, AddMonths(1) gives January of the year after m_jahr, so
                        ' the first test holds only from February to December of that following
                        ' year. The second test never holds because 12 is not below 10. In every
                        ' other case the cell is set editable.
                        Dim DezDate As New Date(m_jahr, CInt("12"), DarfGesetztWerden)
                        If (DezDate.AddMonths(1).Month < m_now.Month AndAlso DezDate.AddMonths(1).Year = m_now.Year) OrElse (m_now.Year <> m_jahr AndAlso DezDate.Month < 10) Then

                            If BRSMain.SecPolicy2MonateZurueck.GroupLevel >= 9999 Then
                                dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colDez").ReadOnly = True
                                e.CellStyle.BackColor = tcolorNot
                            End If
                        Else
                            dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colDez").ReadOnly = False
                        End If
                    End If

                End If


            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the check date from m_jahr, the column's month and the capped day, then locks the
    ''' cell when the month after it lies before the current month or when m_jahr is not the current
    ''' year. In May of m_jahr, March gives April (4 &lt; 5) and locks, while April gives May, which
    ''' is not below 5, and stays editable. So the current and the previous month can be ticked.
    ''' Locking applies only to users whose two-months-back policy level is 9999 or more; for
    ''' everyone else the flag is left as it was.
    ''' </summary>
    Private Sub CellReadonlySetzen(ByVal Spaltenname As String, ByVal Rowidx As Integer, ByVal Monat As Integer, ByVal ttag As Integer, ByVal e As DataGridViewCellFormattingEventArgs)
        Try
            Dim Setdatum As New Date(m_jahr, Monat, ttag)

            If (Setdatum.AddMonths(1).Month < m_now.Month) OrElse m_now.Year <> m_jahr Then

                ' A December column belonging to the previous year is exempt here and keeps
                ' whatever ReadOnly state it already had.
                If Not (Spaltenname = "colDez" AndAlso m_jahr = m_now.Year - 1) Then
                    If BRSMain.SecPolicy2MonateZurueck.GroupLevel >= 9999 Then
                        dgEigenkontrolleEingabe.Rows(Rowidx).Cells(Spaltenname).ReadOnly = True
                        e.CellStyle.BackColor = tcolorNot
                    End If

                End If
            Else
                ' The explicit unlock matters because cells keep their ReadOnly flag between
                ' formatting passes.
                dgEigenkontrolleEingabe.Rows(Rowidx).Cells(Spaltenname).ReadOnly = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any cell edit marks the view as changed; cmdSave.Enabled then serves as the unsaved-changes
    ''' flag that cmdClose_Click checks.
    ''' </summary>
    Private Sub dgEigenkontrolleEingabe_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgEigenkontrolleEingabe.CellValueChanged
        Try
            SetButtonsEnabled(True)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A click on an editable month cell only enables saving and returns, because the toggle itself
    ''' happens in CellMouseClick. A click on colPNR opens the person selection for that row,
    ''' rewrites the row's assignments and reloads.
    ''' </summary>
    Private Sub dgEigenkontrolleEingabe_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgEigenkontrolleEingabe.CellClick
        Try
            If e.RowIndex >= 0 Then

                Dim colName As String = dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name
                Dim objTemp As DataRowView
                If dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = False Then

                    If colName = "colJan" OrElse colName = "colFeb" OrElse colName = "colMar" OrElse colName = "colApr" OrElse colName = "colMai" OrElse colName = "colJun" OrElse
                        colName = "colJul" OrElse colName = "colAug" OrElse colName = "colSep" OrElse colName = "colOkt" OrElse colName = "colNov" OrElse colName = "colDez" Then


                        cmdSave.Enabled = True
                        Exit Sub

                    End If
                End If
                If colName = "colPNR" Then

                    objTemp = dgEigenkontrolleEingabe.Rows(e.RowIndex).DataBoundItem
                    Try


                        ' Column layout for the selection dialog: section name, then person name.
                        Dim dtSpalten As New TORTERIO.BLL.dtSpalten

                        dtSpalten.AddNeueSpalte("colAbschnitt", "BR-Abschnitte", "Brandabschnitt", 120, DataGridViewAutoSizeColumnMode.None)
                        dtSpalten.AddNeueSpalte("colIdent", "Name", "ident", 180, DataGridViewAutoSizeColumnMode.Fill)


                        ' Lists the sections with their persons. The join strips ';' from PNRs, so
                        ' '123;' matches person 123, while '123;456;' becomes '123456' and matches
                        ' no person. Single quotes in m_rkvid are doubled so the id stays inside
                        ' the SQL string literal. For object-dependent books the id must match
                        ' exactly; otherwise LIKE is used, so wildcard characters in the id widen
                        ' the match.
                        Dim sql = ""
                        sql &= "select ab.Brandabschnitt,ab.PNRs,pers.ident,pers.pnr" & vbNewLine
                        sql &= " from T_Brandschutzbuch_Brandabschnitt ab" & vbNewLine
                        sql &= " left join T_FMS_Person pers on pers.PNR =  replace(ab.PNRs,';','')" & vbNewLine
                        If FMBrandschutz.isBSBObjectDependent Then
                            sql &= "where RKVID = '" & Replace(m_rkvid, "'", "''") & "'" & vbNewLine
                        Else
                            sql &= "where RKVID like '" & Replace(m_rkvid, "'", "''") & "'" & vbNewLine
                        End If


                        Dim dt1 As DataTable = m_ds.RunQuery(sql)


                        Dim ff As New TORTERIO.BLL.FAuswahl(m_ds, "Auswahl der Brandschutzwarte", BRSMain.DialogIcon, "Brandschutzbuch", dt1, dtSpalten, "pnrs")
                        ff.StartPosition = FormStartPosition.CenterParent
                        ff.ShowDialog()
                        ' The existing assignments for this row and year are deleted after the
                        ' dialog closes, whatever the result. Each non-empty ';'-separated entry
                        ' of AuswahlString is then inserted, so an empty selection leaves the row
                        ' with no assigned person. Failed inserts are only logged.
                        Dblayer.DeleteEigenkontrollePerson(m_ds, m_jahr, objTemp("autoid"))

                        If Not ff.AuswahlString = String.Empty Then
                            Dim ergebnis() As String = ff.AuswahlString.ToString.Split(";")
                            For Each person As String In ergebnis
                                If Not person = String.Empty Then
                                    If Not Dblayer.InsertEigenkontrollePerson(m_ds, m_rkvid, m_jahr, objTemp("autoid"), person) Then
                                        LogHandler.LogInfo(GetType(ucEigenkontrolle), "Fehler beim Einfügen einer Person")
                                    End If
                                End If

                            Next
                        ElseIf ff.AuswahlString = String.Empty Then
                        End If

                        ' Calls the book's stored procedure with the first six characters of
                        ' m_rkvid and, when the id is longer, the three characters starting at
                        ' index 7. So '123456-789' gives '123456' and '789', while a six-character
                        ' id gives '000'.
                        If Len(m_rkvid) > 6 Then
                            Dblayer.ExStoreprocedureBrandschutzbuch(m_ds, m_rkvid.Substring(0, 6), m_rkvid.Substring(7, 3))
                        Else
                            Dblayer.ExStoreprocedureBrandschutzbuch(m_ds, m_rkvid.Substring(0, 6), "000")
                        End If

                        LoadDaten()
                    Catch ex As Exception
                        LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler bei der Auswahl " & ex.Message, ex)
                    End Try

                End If
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(ucEigenkontrolle), "Fehler", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves month cells without a schedule empty. When the row's Ber field for that month is null
    ''' or empty, only the background and border are painted, and e.Handled suppresses the default
    ''' checkbox drawing. The same Ber fields decide in dgvCellKlickMonate whether a click first
    ''' asks to set a schedule.
    ''' </summary>
    Private Sub dgEigenkontrolleEingabe_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgEigenkontrolleEingabe.CellPainting
        Try


            ' Indexes 0 to 5 are the text columns built first in LoadStruktur, so they are
            ' skipped. The row is read from the table's DefaultView by index, which lines up with
            ' the grid rows as long as the grid shows that DefaultView in its current order.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex > 5 Then
                Dim objTemp As DataRowView
                objTemp = CType(dgEigenkontrolleEingabe.DataSource, DataTable).DefaultView.Item(e.RowIndex)

                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colJan" Then
                    ' Column names appear in mixed case, such as 'BerJan' and 'berjan';
                    ' DataRowView lookups resolve both to the same column.
                    If IsDBNull(objTemp("BerJan")) OrElse objTemp("berjan") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colFeb" Then
                    If IsDBNull(objTemp("BerFeb")) OrElse objTemp("berFeb") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colMar" Then
                    If IsDBNull(objTemp("BerMar")) OrElse objTemp("berMar") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colApr" Then
                    If IsDBNull(objTemp("BerApr")) OrElse objTemp("berApr") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colMai" Then
                    If IsDBNull(objTemp("BerMai")) OrElse objTemp("berMai") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colJun" Then
                    If IsDBNull(objTemp("berJun")) OrElse objTemp("berJun") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colJul" Then
                    If IsDBNull(objTemp("BerJul")) OrElse objTemp("berJul") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colAug" Then
                    If IsDBNull(objTemp("BerAug")) OrElse objTemp("berAug") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colSep" Then
                    If IsDBNull(objTemp("BerSep")) OrElse objTemp("berSep") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colOkt" Then
                    If IsDBNull(objTemp("BerOkt")) OrElse objTemp("berOkt") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colNov" Then
                    If IsDBNull(objTemp("BerNov")) OrElse objTemp("berNov") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colDez" Then
                    If IsDBNull(objTemp("BerDez")) OrElse objTemp("berDez") = String.Empty Then
                        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                        e.Handled = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgEigenkontrolleEingabe_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgEigenkontrolleEingabe.CellValidating
        Try

            If e.RowIndex >= 0 Then
                Dim colIndex As Integer = e.ColumnIndex


            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles month toggles, the protocol link and the completed-list icon. A month click needs
    ''' write permission, and a locked cell only shows a message. Otherwise, dgvCellKlickMonate may
    ''' save and set a schedule first. The checkbox is then flipped on the bound row, so the change
    ''' reaches m_dt and later Speichern.
    ''' </summary>
    Private Sub dgEigenkontrolleEingabe_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgEigenkontrolleEingabe.CellMouseClick
        Try

            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

                Dim colName As String = dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name
                If colName = "colJan" OrElse colName = "colFeb" OrElse colName = "colMar" OrElse colName = "colApr" OrElse colName = "colMai" OrElse colName = "colJun" OrElse
                    colName = "colJul" OrElse colName = "colAug" OrElse colName = "colSep" OrElse colName = "colOkt" OrElse colName = "colNov" OrElse colName = "colDez" Then

                    If m_SecPolicyBrandschutzbuch.AllowWrite Then


                        If dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True Then

                            MsgBox("Datum darf nicht gesetzt werden (max. 2 Monate früher)", MsgBoxStyle.Information)
                            Exit Sub
                        End If

                        ' The table row is taken from the bound item of the grid row, so sorting or
                        ' filtering the grid does not matter.
                        Dim dr As DataRow = DirectCast(dgEigenkontrolleEingabe.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                        If colName = "colJan" Then
                            dgvCellKlickMonate(dr, "colJan", "01", "Jänner", "BerJan")
                        ElseIf colName = "colFeb" Then
                            dgvCellKlickMonate(dr, "colFeb", "02", "Februar", "BerFeb")
                        ElseIf colName = "colMar" Then
                            dgvCellKlickMonate(dr, "colMar", "03", "März", "BerMar")
                        ElseIf colName = "colApr" Then
                            dgvCellKlickMonate(dr, "colApr", "04", "April", "BerApr")
                        ElseIf colName = "colMai" Then
                            dgvCellKlickMonate(dr, "colMai", "05", "Mai", "BerMai")
                        ElseIf colName = "colJun" Then
                            dgvCellKlickMonate(dr, "colJun", "06", "Juni", "BerJun")
                        ElseIf colName = "colJul" Then
                            dgvCellKlickMonate(dr, "colJul", "07", "Juli", "BerJul")
                        ElseIf colName = "colAug" Then
                            dgvCellKlickMonate(dr, "colAug", "08", "August", "BerAug")
                        ElseIf colName = "colSep" Then
                            dgvCellKlickMonate(dr, "colSep", "09", "September", "BerSep")
                        ElseIf colName = "colOkt" Then
                            dgvCellKlickMonate(dr, "colOkt", "10", "Oktober", "BerOkt")
                        ElseIf colName = "colNov" Then
                            dgvCellKlickMonate(dr, "colNov", "11", "November", "BerNov")
                        ElseIf colName = "colDez" Then
                            dgvCellKlickMonate(dr, "colOkt", "12", "Dezember", "BerDez")
                        End If

                        ' Ticking an empty box may first open the protocol form and reload
                        ' afterwards; this needs the left button, the setting switched on, and a
                        ' schedule that is present or was just accepted. Declining the schedule
                        ' still ticks the box but skips the form, and a ticked box is simply
                        ' cleared. The row index is reused after LoadDaten, so it then refers to
                        ' whatever row sits at that index in the refilled grid.
                        If IsDBNull(dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) OrElse dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                            If (e.Button = Windows.Forms.MouseButtons.Left And m_ShowMangelFormByClick AndAlso m_NeueEintrag) Then
                                Call ShowMangelForm(e.RowIndex)
                                LoadDaten()
                                dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
                            End If
                            dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
                        Else
                            dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False
                        End If

                    End If

                End If
                ' The protocol link always opens the form and reloads, so the counts shown in
                ' colMangel and colStatus are refreshed.
                If dgEigenkontrolleEingabe.Columns(e.ColumnIndex).Name = "colMangel" Then

                    Call ShowMangelForm(e.RowIndex)
                    LoadDaten()
                ElseIf colName = "colZuweisungen" Then
                    ' Passes the hidden autoid to the dialog that lists completed entries.
                    Dim frm As New FAbgeschlossenVon(m_ds, dgEigenkontrolleEingabe.Rows(e.RowIndex).Cells("colAutoID").Value)
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog()

                End If

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Checks the row's schedule field for the clicked month, and with a schedule present the click
    ''' proceeds as a normal entry. Without one, the user is asked. Yes saves pending edits, stores
    ''' a schedule through SaveTerminePM with the two-digit month number and the German month name,
    ''' reloads, and proceeds. No sets m_NeueEintrag to False so the caller skips the protocol form.
    ''' </summary>
    Private Function dgvCellKlickMonate(ByVal dr As DataRow, ByVal Spaltenname As String, ByVal MonatZahl As String, ByVal MonatBeschreibung As String, ByVal SpaltennameDr As String) As Boolean


        Try


            If Not IsDBNull(dr(SpaltennameDr)) AndAlso dr(SpaltennameDr) <> String.Empty Then
                m_NeueEintrag = True

            Else
                Dim Anw = MsgBox("Kein Termin gesetzt." & vbNewLine &
                             "Wollen Sie wirklich einen Termin setzen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

                If Anw = MsgBoxResult.Yes Then

                    ' Speichern must run before LoadDaten, otherwise the reload would discard
                    ' edits still pending in m_dt.
                    Call Speichern()
                    Dblayer.SaveTerminePM(m_ds, dr, dr("rkv_id"), MonatZahl, MonatBeschreibung)
                    LoadDaten()
                    m_NeueEintrag = True

                Else
                    m_NeueEintrag = False

                End If

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Opens the protocol list for the row's autoid and Inhalt text. Speichern runs before the
    ''' dialog so the dialog starts from the saved state; callers reload afterwards.
    ''' </summary>
    Private Sub ShowMangelForm(ByVal rowidx As Integer)
        Try
            Dim frm As New FMangel(m_ds, m_rkvid, dgEigenkontrolleEingabe.Rows(rowidx).Cells("colAutoID").Value, m_jahr, dgEigenkontrolleEingabe.Rows(rowidx).Cells("colInhalt").Value, m_pluginmanager)
            frm.Text = "Protokollauflistung Brandschutzbuch " & m_jahr
            frm.StartPosition = FormStartPosition.CenterParent

            Call Speichern()
            frm.ShowDialog()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), " " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks to save only when cmdSave is enabled, that is, after an edit since the last save; the
    ''' end event is raised whether or not the user saves.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

        If cmdSave.Enabled = True Then
            If MsgBox("Daten wurden noch nicht gespeichert. " & vbNewLine & "Wollen Sie die Daten vor dem Schließen speichern?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                Call Speichern()
            End If
        End If

        RaiseEvent EigenkontrolleEnde(Me, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Handles cmdAbschließen: it saves without asking and then raises the end event.
    ''' </summary>
    Private Sub cmdAbbruch_Click(sender As Object, e As EventArgs) Handles cmdAbschließen.Click
        Call Speichern()
        RaiseEvent EigenkontrolleEnde(Me, New System.EventArgs)

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Call Speichern()
    End Sub

    ''' <summary>
    ''' Writes each Modified row of m_dt through UpdateEigenkontrolleEingaben with the current user
    ''' id, then writes its twelve month flags; rows in other states are not written. AcceptChanges
    ''' then returns every row to Unchanged, so the next save does not resend them. If an update
    ''' throws, AcceptChanges is skipped and the buttons stay enabled, so the next call writes all
    ''' still-modified rows again, including those already written.
    ''' </summary>
    Private Sub Speichern()
        Try

            For Each dr As DataRow In m_dt.Rows
                If dr.RowState = DataRowState.Modified Then
                    Dblayer.UpdateEigenkontrolleEingaben(m_ds, dr, m_uid)
                    Call SchreibenCheckboxen(dr)


                ElseIf dr.RowState = DataRowState.Unchanged Then

                End If
            Next
            m_dt.AcceptChanges()
            Call SetButtonsEnabled(False)

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Speichern der Eigenkontrollen." & vbNewLine & ex.Message, ex)

        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the row's twelve month flags to the database. A true flag inserts the date
    ''' definition for that month name, and false or null deletes it, so a row with only March
    ''' ticked causes one insert and eleven deletes. The names must match those used elsewhere, such
    ''' as 'Jänner' for January. An error stops the remaining months for this row and is shown, but
    ''' Speichern still moves on to the next row.
    ''' </summary>
    Private Sub SchreibenCheckboxen(ByVal dr As DataRow)
        Try


            If (Not IsDBNull(dr("jan")) AndAlso CBool(dr("jan"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "Jänner")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "Jänner")
            End If

            If (Not IsDBNull(dr("feb")) AndAlso CBool(dr("feb"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "Februar")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "Februar")
            End If

            If (Not IsDBNull(dr("mar")) AndAlso CBool(dr("mar"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "März")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "März")
            End If

            If (Not IsDBNull(dr("apr")) AndAlso CBool(dr("apr"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "April")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "April")
            End If

            If (Not IsDBNull(dr("mai")) AndAlso CBool(dr("mai"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "Mai")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "Mai")
            End If

            If (Not IsDBNull(dr("jun")) AndAlso CBool(dr("jun"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "Juni")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "Juni")
            End If


            If (Not IsDBNull(dr("jul")) AndAlso CBool(dr("jul"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "Juli")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "Juli")
            End If

            If (Not IsDBNull(dr("Aug")) AndAlso CBool(dr("aug"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "August")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "August")
            End If

            If (Not IsDBNull(dr("Sep")) AndAlso CBool(dr("sep"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "September")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "September")
            End If

            If (Not IsDBNull(dr("Okt")) AndAlso CBool(dr("okt"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "Oktober")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "Oktober")
            End If

            If (Not IsDBNull(dr("Nov")) AndAlso CBool(dr("nov"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "November")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "November")
            End If


            If (Not IsDBNull(dr("Dez")) AndAlso CBool(dr("dez"))) Then
                Dblayer.InsertEigenkontrollenDefDatum(m_ds, m_uid, dr, "Dezember")
            Else
                Dblayer.DeleteEigenkontrollenDefDatum(m_ds, dr, "Dezember")
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Schreiben der Checkboxen " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the group reloads immediately, and the reload drops unsaved edits in m_dt.
    ''' </summary>
    Private Sub cbObergruppen_SelectedIndexChanged(sender As Object, e As EventArgs)

        LoadDaten()
    End Sub

    ''' <summary>
    ''' Save and finish are always switched together, and their state is the only record of unsaved
    ''' changes.
    ''' </summary>
    Private Sub SetButtonsEnabled(ByVal Status As Boolean)
        cmdSave.Enabled = Status
        cmdAbschließen.Enabled = Status
    End Sub

    ''' <summary>
    ''' Acts only when the range is ordered (Von not above Bis); otherwise nothing changes until the
    ''' other spinner restores the order. Data is reloaded only when chkAusgabe is checked;
    ''' otherwise only the visible month columns change.
    ''' </summary>
    Private Sub nupVon_ValueChanged(sender As Object, e As EventArgs)
        Try
            If nupVon.Value <= nupBis.Value Then
                Call AusblendenSpalten()
                If chkAusgabe.Checked Then
                    Call LoadDaten()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Counterpart of nupVon_ValueChanged, with the same ordering guard and the same reload
    ''' condition.
    ''' </summary>
    Private Sub nupBis_ValueChanged(sender As Object, e As EventArgs)
        Try
            If nupBis.Value >= nupVon.Value Then
                AusblendenSpalten()
                If chkAusgabe.Checked Then
                    Call LoadDaten()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Hides all twelve month checkbox columns, then shows the chosen range; with Von 3 and Bis 8,
    ''' the columns March to August remain visible.
    ''' </summary>
    Private Sub AusblendenSpalten()
        Try
            Dim Monat As Integer
            For Monat = 1 To 12
                Call SpaltenEinAusblendenByMonat(Monat, False)
            Next
            Monat = Convert.ToInt32(nupVon.Value)

            For Monat = Monat To Convert.ToInt32(nupBis.Value)
                Call SpaltenEinAusblendenByMonat(Monat, True)
            Next
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Ausblenden " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Maps month numbers 1 to 12 to the checkbox columns; any other number changes nothing. The
    ''' unbound 'Chk' text columns are not affected.
    ''' </summary>
    Private Sub SpaltenEinAusblendenByMonat(ByVal Monat As Integer, EinAusblenden As Boolean)

        Try
            If Monat = 1 Then
                dgEigenkontrolleEingabe.Columns("colJan").Visible = EinAusblenden

            ElseIf Monat = 2 Then
                dgEigenkontrolleEingabe.Columns("colFeb").Visible = EinAusblenden
            ElseIf Monat = 3 Then
                dgEigenkontrolleEingabe.Columns("colMar").Visible = EinAusblenden
            ElseIf Monat = 4 Then
                dgEigenkontrolleEingabe.Columns("colApr").Visible = EinAusblenden
            ElseIf Monat = 5 Then
                dgEigenkontrolleEingabe.Columns("colMai").Visible = EinAusblenden
            ElseIf Monat = 6 Then
                dgEigenkontrolleEingabe.Columns("colJun").Visible = EinAusblenden
            ElseIf Monat = 7 Then
                dgEigenkontrolleEingabe.Columns("colJul").Visible = EinAusblenden
            ElseIf Monat = 8 Then
                dgEigenkontrolleEingabe.Columns("colAug").Visible = EinAusblenden
            ElseIf Monat = 9 Then
                dgEigenkontrolleEingabe.Columns("colSep").Visible = EinAusblenden
            ElseIf Monat = 10 Then
                dgEigenkontrolleEingabe.Columns("colOkt").Visible = EinAusblenden
            ElseIf Monat = 11 Then
                dgEigenkontrolleEingabe.Columns("colNov").Visible = EinAusblenden
            ElseIf Monat = 12 Then
                dgEigenkontrolleEingabe.Columns("colDez").Visible = EinAusblenden
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Auslesen der Spaltennamen " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report menu next to the clicked control at offset 10, 10.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            cmsBericht.Show(sender, 10, 10)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies a checkbox cell into its text twin: a true 'colMar' writes 'X' into 'colMarChk', and
    ''' false or null writes an empty string.
    ''' </summary>
    Private Sub drvUmwandlungChk(ByRef drv As DataGridViewRow, ByVal Spaltenname As String)
        Try


            If Not IsDBNull(drv.Cells(Spaltenname).Value) AndAlso CBool(drv.Cells(Spaltenname).Value) Then
                drv.Cells(Spaltenname & "Chk").Value = "X"
            Else
                drv.Cells(Spaltenname & "Chk").Value = ""
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Umwandeln der Checkboxen " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Opens the BRANDB report set filtered by object, book and year, with the object address as a
    ''' report parameter. With chkAusgabe checked, the month range becomes a filter string and
    ''' 'Brandschutz Eigenkontrollen Anstehende Arbeit' is chosen; otherwise 'Brandschutz
    ''' Eigenkontrollen' is chosen. Report selection is disabled so the user cannot switch reports.
    ''' A current user is needed for the name argument.
    ''' </summary>
    Private Sub cmnuEigenkontrollen_Click(sender As Object, e As EventArgs) Handles cmnuEigenkontrollen.Click
        Try
            Dim params As String() = {"000000-000-000"}
            Dim rptpath As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath

            Dim brand As New FReports(rptpath, "BRANDB", params, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name)

            brand.Filter = FReports.FilterScope.Equipment
            brand.SQLParameters.Add("@rkv_id", m_rkvid)
            brand.SQLParameters.Add("@brandbuchid", CStr(m_BrandBuchId))
            brand.SQLParameters.Add("@jahr", m_jahr)
            brand.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("LiegObjAdresse", ucBrandschutzbuch.BSBAdresse))

            Dblayer.LoadParameterReportEmailTel(m_ds, brand)

            If chkAusgabe.Checked Then
                Dim test = ""

                test = Dblayer.GetFilterStringFuerEigenkontrollen(CInt(nupVon.Value.ToString), CInt(nupBis.Value.ToString), 0, "Table")
                brand.SQLParameters.Add("@filter", test)

                brand.SelectedReport = "Brandschutz Eigenkontrollen Anstehende Arbeit"
            Else

                brand.SelectedReport = "Brandschutz Eigenkontrollen"
            End If
            brand.SelectReportEnabled = False
            brand.Show()
            brand.RunReport()

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Ausdrucken " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuEigenKontrolleExcel_Click(sender As Object, e As EventArgs) Handles cmnuEigenKontrolleExcel.Click
        Dim params As String() = {"000000-000-000"}
        Dim rptpath As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath

        Dim brand As New FReports(rptpath, "BRANDDirekt", params, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name)

        brand.Filter = FReports.FilterScope.Equipment
        brand.SQLParameters.Add("@rkv_id", m_rkvid)
        brand.SQLParameters.Add("@jahr", m_jahr)
        brand.SQLParameters.Add("@TempPfad", TORTERIO.PlugInLib.PlugInManager.AppDataPath)


        brand.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("LiegObjAdresse", ucBrandschutzbuch.BSBAdresse))

        Dblayer.LoadParameterReportEmailTel(m_ds, brand)
        brand.SelectedReport = "Eigenkontrollen Excel"

        brand.SelectReportEnabled = False
        brand.Show()
        brand.RunReport()
    End Sub

    ''' <summary>
    ''' Handling DataError keeps the grid from showing its own error dialog for values it cannot
    ''' format or parse, and Cancel is set on the failing operation.
    ''' </summary>
    Private Sub dgEigenkontrolleEingabe_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgEigenkontrolleEingabe.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Shifts tbtext relative to the combined width of the six named columns; with the initial
    ''' widths 200 + 300 + 100 + 180 + 80 + 70 = 930, the left margin becomes 530.
    ''' </summary>
    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize
        Try

            Dim width As Double = 0

            For Each C As DataGridViewColumn In dgEigenkontrolleEingabe.Columns
                If C.Name = "colInhalt" OrElse C.Name = "colZiel" OrElse C.Name = "colHinweis" OrElse
                    C.Name = "colAnmerkung" OrElse C.Name = "colKontrollen" OrElse C.Name = "colMangelCNT" Then
                    width += C.Width
                End If
            Next
            If width > 0 Then
                tbtext.Margin = New Padding(width - 400, 0, 0, 0)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the definition dialog, narrowed to 50 pixels less than the primary screen width if it
    ''' would not fit, and reloads only when the dialog returns OK.
    ''' </summary>
    Private Sub cmdDefEigenkontrollen_Click(sender As Object, e As EventArgs) Handles cmdDefEigenkontrollen.Click
        Try
            Dim frmEigen As New FEigenkontrolledef(m_ds, m_BrandBuchId, m_jahr, m_rkvid)
            If Screen.PrimaryScreen.Bounds.Width < frmEigen.Width Then
                frmEigen.Width = Screen.PrimaryScreen.Bounds.Width - 50
            End If
            frmEigen.Text = "Eigenkontrolle Brandschutzbuch " & m_jahr
            If frmEigen.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadDaten()
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim öffnen der Eigenkontrollendefinition.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Toggling chkAusgabe reloads because the flag is a query parameter in LoadDaten.
    ''' </summary>
    Private Sub chkAusgabe_CheckedChanged(sender As Object, e As EventArgs) Handles chkAusgabe.CheckedChanged
        Try
            LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns automatically only when the object has exactly one section with exactly one person;
    ''' in every other case a message says why not. That person, with ';' removed from pnrs ('123;'
    ''' gives '123'), is inserted for each row of m_dt whose pnrs is empty, so existing assignments
    ''' stay untouched. Only rows currently in m_dt are considered. The grid then reloads, and the
    ''' stored procedure runs with the same id split as in CellClick.
    ''' </summary>
    Private Sub cmdAutomZuweisung_Click(sender As Object, e As EventArgs) Handles cmdAutomZuweisung.Click
        Try
            If MsgBox("Wollen Sie die Person automatisch Zuweisen?" & vbNewLine & "Es werden nur die Daten aktualisiert, bei denen noch keine Zuweisung erfolgt ist.", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Dim dtAbschnitte = Dblayer.GetAbschnitteByRKVID(m_ds, m_rkvid)

                If dtAbschnitte.Rows.Count = 1 Then
                    If dtAbschnitte.Rows(0)("CntPersonen") = 1 Then
                        For Each dr As DataRow In m_dt.Rows
                            If dr("pnrs").ToString = String.Empty Then
                                Dblayer.InsertEigenkontrollePerson(m_ds, m_rkvid, m_jahr, dr("autoid"), dtAbschnitte.Rows(0)("pnrs").ToString.Replace(";", ""))
                            End If

                        Next
                        LoadDaten()
                        If Len(m_rkvid) > 6 Then
                            Dblayer.ExStoreprocedureBrandschutzbuch(m_ds, m_rkvid.Substring(0, 6), m_rkvid.Substring(7, 3))
                        Else
                            Dblayer.ExStoreprocedureBrandschutzbuch(m_ds, m_rkvid.Substring(0, 6), "000")
                        End If
                    Else
                        MsgBox("Dem Abschnitt sind mehrere Personen zugewiesen." & vbNewLine &
                               "Keine Automatische Zuweisung möglich.", MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox("Keine automatische Zuweisung möglich(Mehrere Abschnitte)")
                End If

            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucEigenkontrolle), "Fehler beim Automatischen Zuweisen " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the hours dialog modally for this book, year and object; nothing is reloaded
    ''' afterwards.
    ''' </summary>
    Private Sub btnStundenaufwand_Click(sender As Object, e As EventArgs) Handles btnStundenaufwand.Click


        Dim frm As New FStundenaufwand(m_ds, m_BrandBuchId, m_jahr, m_rkvid, m_objid)
        frm.ShowDialog()

    End Sub

End Class
