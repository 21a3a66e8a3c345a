' Lists fire-safety rounds for one property in a grid and lets the user add, edit and delete them,
' edit their defects, attach documents or camera images, and open reports on the rounds they pick.
' The constructor stores the keys and the data source, registers the document category and reads
' two security policies. The Load handler then builds the columns from those policies and loads
' the data once. LoadDaten queries the rounds, drops rows the user may not read, binds the table
' and calls LoadBerechtigung and FormatGrid, which fills thumbnails and totals. Each dialog action
' ends in LoadDaten, and report windows are tracked in a dictionary so they can be arranged,
' minimized or restored together.
Imports System.IO
Imports System.Drawing.Imaging
Imports WebCam_Capture
Imports TORTERIO
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib
Imports DRARALIOSecurity
Imports TORTERIO.RKVView.CommonUIControls
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Documents

''' <summary>
''' The host is told the view should close only through RundgangEnde; everything else is handled
''' inside the control.
''' </summary>
Public Class ucRundgang

    ''' <summary>
    ''' Raised only from the close button, with this control as sender and empty arguments.
    ''' </summary>
    Public Event RundgangEnde(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Passed to every data-layer call, document helper and dialog; the filter handler checks it
    ''' for Nothing before reloading.
    ''' </summary>
    Private m_ds As TORTERIODataSource

    ''' <summary>
    ''' Kept as text but passed through CInt whenever an edit dialog opens, so it must hold an
    ''' integer value.
    ''' </summary>
    Private m_BrandbuchId As String
    Private m_Jahr As String
    ''' <summary>
    ''' Property key used in the data queries and as the first part of every document key built
    ''' below.
    ''' </summary>
    Private m_LiegID As String
    ''' <summary>
    ''' Second part of the document key "LiegID-ObjID-RundgangID" used by the thumbnail query and
    ''' the camera dialog.
    ''' </summary>
    Private m_ObjID As String
    Private m_PlugInManager As PlugInManager
    ''' <summary>
    ''' While True, LoadDaten does nothing; it is set around control initialisation in the Load
    ''' handler.
    ''' </summary>
    Private m_RejectEvents As Boolean = False

    ''' <summary>
    ''' Open report windows keyed by their ID; entries are added in cmdReport_Click and removed in
    ''' ReportFormClosing.
    ''' </summary>
    Private m_ReportWindows As New Dictionary(Of Guid, DRARALIO.FReports)

    ''' <summary>
    ''' Read once in the constructor; it decides which columns are built, whether adding is enabled
    ''' and whether rows are filtered per property.
    ''' </summary>
    Private m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Controls only whether the camera column is added.
    ''' </summary>
    Private m_SecPolicyBrandschutzbuchKamera As DRARALIOSecurityPolicy

    ''' <summary>
    ''' The two alternating background colours of the summary table painted in the CellPaint
    ''' handler.
    ''' </summary>
    Private m_Color1 As Color = Color.WhiteSmoke
    Private m_Color2 As Color = color.Gainsboro

    ''' <summary>
    ''' Document category and word IDs; DOC_WID_ITEM is the key under which round images are stored
    ''' and later queried for the thumbnails.
    ''' </summary>
    Public Const DOC_CAT As Integer = 1460
    Public Const DOC_WID_ITEM As Integer = 15
    Public Const DOC_WID_ITEM_Mangel As Integer = 16

    Private WebCamCapture As WebCam_Capture.WebCamCapture

    ''' <summary>
    ''' Every argument is stored before the first Load, because the column setup and the data
    ''' queries read these fields.
    ''' </summary>
    Public Sub New(ds As TORTERIODataSource, BrandbuchId As String, Jahr As String, liegID As String, pluginManager As PlugInManager, objid As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_BrandbuchId = BrandbuchId
        m_Jahr = Jahr
        m_LiegID = liegID
        m_ObjID = objid
        m_PlugInManager = pluginManager

        ' The grid is registered with the service provider here, before LoadDaten fills it through
        ' the same provider.
        TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgRundgang)

        ' Dokumente anlegen:
        FMDocuments.CreateCategory(m_ds, DOC_CAT, "BrandschutzBuch", "Brandschutzbuch", "BrandschutzBuch")
        ' Registers the category and the two word entries that the document dialog, the camera
        ' dialog and the thumbnail query refer to.
        FMDocuments.CreateWord(m_ds, DOC_CAT, DOC_WID_ITEM, "BilderBrandschutzbuchRundgang")
        FMDocuments.CreateWord(m_ds, DOC_CAT, DOC_WID_ITEM_Mangel, "BrandschutzbuchRundgangMangel")

        ' Only the columns built in LoadStrukturRundgang appear; each is bound by the data
        ' property name passed to the helpers.
        dgRundgang.AutoGenerateColumns = False

        ' Berechtigung auslesen.
        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        m_SecPolicyBrandschutzbuchKamera = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchKamera")

    End Sub

    ''' <summary>
    ''' Builds the columns first, then sets the filter controls and loads the data once at the end.
    ''' </summary>
    Private Sub ucRundgang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Columns must exist before LoadDaten and FormatGrid, which look them up by name.
            LoadStrukturRundgang()

            ' Setting the combo box and the two numeric fields raises their change handlers, which
            ' call LoadDaten; the flag turns those calls into no-ops so the data is loaded once
            ' below.
            m_RejectEvents = True
            ' The combo box text is passed to the data query, so the entry at index 1 decides the
            ' initial listing.
            cmbRundgang.SelectedIndex = 1
            tbJahr.Value = Now.Year
            tbMonat.Value = Now.Month
            m_RejectEvents = False


            ' The formatting handler relies on the columns named above, so it is attached after
            ' they have been created.
            AddHandler dgRundgang.CellFormatting, AddressOf dgRundgang_CellFormatting

            ' The flag is False again here, so this call actually queries and binds the data.
            LoadDaten()

        Catch ex As Exception
            ' Any failure during setup is shown to the user with the exception message.
            LogHandler.ShowError(GetType(ucRundgang), "Fehler beim Onload " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Column order matters: FormatGrid writes images to the column after colImg1 and to the one
    ''' after that, so colImg1, colImg2 and colImg3 must stay adjacent in that order.
    ''' </summary>
    Private Sub LoadStrukturRundgang()
        Try
            ' The checkbox column is bound to the "report" field, so ticking a row changes the
            ' table value that cmdReport_Click reads.
            Call ucBrandschutzbuch.dgAddCheckBoxColumn(dgRundgang, "colReport", "", "report", 25, DataGridViewAutoSizeColumnsMode.None, False, True)

            ' Unbound image column; a click on it opens the defect dialog for the row's round.
            Dim col As New System.Windows.Forms.DataGridViewImageColumn
            col.Image = My.Resources.i_edit
            col.Name = "colMangel"
            col.Width = 50
            col.ToolTipText = "Mangel bearbeiten"
            col.HeaderText = "Mängel bearb."
            ' Added directly to the grid, so its position follows the order of the Add calls.
            Me.dgRundgang.Columns.Add(col)

            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colLiegenschaft", "Liegenschaft", "wirtschaftskoerper", 250, 200, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colBeschr", "Beschreibung", "beschreibung", 250, 200, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            dgRundgang.Columns("colBeschr").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colWer", "Rundgang von", "rundgangvonwem", 100, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colWann", "Rundgang wann", "rundgangwann", 100, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            ' Bound to the defect counts; CellFormatting compares these two columns to colour the
            ' row.
            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colVorh", "Mangel Vorh.", "cntVorhanden", 20, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colBeh", "Mangel Beh.", "cntBehoben", 20, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            ' Hidden image column that no code shown here fills.
            Dim colImg As New System.Windows.Forms.DataGridViewImageColumn
            colImg.Image = My.Resources.red
            colImg.Name = "colFarbe"
            colImg.Width = 30
            colImg.HeaderText = ""
            colImg.Visible = False
            Me.dgRundgang.Columns.Add(colImg)

            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colKommentar", "Kommentar", "kommentar", 300, 200, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            dgRundgang.Columns("colKommentar").DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' zu jedem Rundgang können 3 Bilder angezeigt werden
            Dim colImg1 As New System.Windows.Forms.DataGridViewImageColumn
            colImg1.Image = My.Resources.blank_gif
            colImg1.Name = "colImg1"
            colImg1.Width = 50
            colImg1.HeaderText = ""
            Me.dgRundgang.Columns.Add(colImg1)
            Dim colImg2 As New System.Windows.Forms.DataGridViewImageColumn
            colImg2.Image = My.Resources.blank_gif
            colImg2.Name = "colImg2"
            colImg2.Width = 50
            colImg2.HeaderText = ""
            Me.dgRundgang.Columns.Add(colImg2)
            Dim colImg3 As New System.Windows.Forms.DataGridViewImageColumn
            colImg3.Image = My.Resources.blank_gif
            colImg3.Width = 50
            colImg3.Name = "colImg3"
            colImg3.HeaderText = ""
            Me.dgRundgang.Columns.Add(colImg3)

            ' Bound to the "Bilder" field; CellFormatting wraps the value in a link label, and a
            ' click opens the document dialog.
            Call ucBrandschutzbuch.dgAddLinkColumn(dgRundgang, "colBilderUpload", "", "Bilder", 150, DataGridViewAutoSizeColumnsMode.None, False, True)

            ' The camera column is added only when the camera policy's group level is below 9999,
            ' so the click branch for it is reachable only then.
            If m_SecPolicyBrandschutzbuchKamera.GroupLevel < 9999 Then
                FMCommon.AddImageColumnToDG(Me.dgRundgang, "colKamera", My.Resources.Kamera, 25, Nothing)
            End If

            ' The edit column is added for every user; the dialog itself receives the round ID
            ' from colRundgangID.
            Call ucBrandschutzbuch.dgAddEditColumn(dgRundgang)

            ' The delete column needs write permission and a group level of at most 100; And
            ' evaluates both sides.
            If m_SecPolicyBrandschutzbuch.AllowWrite = True And m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then
                Call ucBrandschutzbuch.dgAddDeleteColumn(dgRundgang)
            End If

            ' Every action handler reads the round ID from this column by name and converts it
            ' with CInt.
            Call ucBrandschutzbuch.AddTextboxColumnToDG(dgRundgang, "colRundgangID", "ID", "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ' Rows grow to fit wrapped descriptions and comments and the thumbnails.
            dgRundgang.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        Catch ex As Exception
            ' Errors are only logged, so a failure leaves the grid with whatever columns were
            ' added before it.
            LogHandler.LogError(GetType(ucRundgang), "Fehler beim Laden der Struktur", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Queries the filtered rounds, removes unreadable rows, computes the unfiltered totals, binds
    ''' the grid and then refreshes permissions and the thumbnails and totals in FormatGrid.
    ''' </summary>
    Private Sub LoadDaten()
        Try
            ' Skipped while the Load handler initialises the filter controls.
            If m_RejectEvents = False Then
                ' The filter arguments come straight from the controls: year, month, the two
                ' filter checkboxes and the combo box text.
                Dim dt As DataTable = Dblayer.GetRundgangdatenAlle(m_ds, tbJahr.Value.ToString, tbMonat.Value.ToString, chkFilter.Checked, cmbRundgang.Text, m_LiegID, m_Jahr, m_BrandbuchId, chkFilterMonat.Checked)

                ' Rows are checked against the policy of their own property only for users above
                ' group level 100.
                If m_SecPolicyBrandschutzbuch.GroupLevel > 100 Then ' kein Expert
                    ' Rows to drop are collected first and removed afterwards, because removing
                    ' from dt.Rows inside its own For Each would break the enumeration.
                    Dim TmpRow As ArrayList = New ArrayList()
                    For Each Row As DataRow In dt.Rows
                        ' An exception while reading a row's policy is swallowed, so that row
                        ' stays in the table.
                        Try
                            If DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", Row("rkv_id").ToString).AllowRead = False Then
                                TmpRow.Add(Row)
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    For Each Row As DataRow In TmpRow
                        dt.Rows.Remove(Row)
                    Next
                End If

                ' Anzahl Rundgänge und die benötigte Zeit, sie auf dem Formular anzeigen
                Dim dtAlleRundgaenge As DataTable = Dblayer.GetRundgangdatenAlle(m_ds, tbJahr.Value.ToString, tbMonat.Value.ToString, False, cmbRundgang.Text, m_LiegID, m_Jahr, m_BrandbuchId, False)
                Dim dauer As Double = 0
                Dim AnzMangelsVorhanden As Integer = 0
                Dim AnzMangelsBehoben As Integer = 0
                For Each row As DataRow In dtAlleRundgaenge.Rows
                    ' Durations are summed in minutes: dauer is in hours and dauermin is added
                    ' when present, e.g. dauer 1.5 and dauermin 10 give 90 + 10 = 100 minutes.
                    dauer = dauer + (row("dauer") * 60)
                    If IsDBNull(row("dauermin")) = False Then
                        dauer = dauer + row("dauermin")
                    End If
                    AnzMangelsVorhanden = AnzMangelsVorhanden + row("cntVorhanden")
                    AnzMangelsBehoben = AnzMangelsBehoben + row("cntBehoben")
                Next

                ' The counts are converted to text implicitly when assigned to the labels.
                lbRundgangAlle.Text = dtAlleRundgaenge.Rows.Count
                lbZeitAlle.Text = FMCommon.minToTime(dauer, False)
                lbMbehAlle.Text = AnzMangelsBehoben
                lbMvorhAlle.Text = AnzMangelsVorhanden

                ' FormatGrid and cmdReport_Click cast the grid's DataSource back to a DataTable,
                ' so they rely on the grid being bound to this table.
                TORTERIO.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Fill(dgRundgang, dt)


                ' Permissions and grid formatting run after every bind because FormatGrid works on
                ' the freshly bound rows.
                LoadBerechtigung()
                FormatGrid()

            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(ucRundgang), "Fehler beim Laden der Daten.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adding is enabled only with write permission on the fire-safety book policy.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            cmdAdd.Enabled = m_SecPolicyBrandschutzbuch.AllowWrite

        Catch ex As Exception
            LogHandler.LogError(GetType(FRundgangMangel), "Fehler beim Laden der Berechtigung", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on the name of the clicked column; clicks on headers, which have index -1, are
    ''' ignored.
    ''' </summary>
    Private Sub dgRundgang_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgRundgang.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim row As DataGridViewRow = dgRundgang.Rows(e.RowIndex)
                If dgRundgang.Columns(e.ColumnIndex).Name = "colDelete" Then
                    ' Rundgangdelete
                    If MsgBox("Wollen Sie den Rundgang wirklich löschen?" & vbNewLine & "Es werden alle zugewiesenen Mängel gelöscht", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' After deletion the grid is reloaded so totals and thumbnails match the
                        ' database.
                        Dblayer.DeleteRundgangByID(m_ds, CInt(row.Cells("colRundgangID").Value))
                        MsgBox("Löschen erfolgreich", MsgBoxStyle.Information)
                        LoadDaten()
                    End If
                ElseIf dgRundgang.Columns(e.ColumnIndex).Name = "colEdit" Then
                    ' Rundgang bearbeiten
                    Dim frmRundgangBearbeiten As New FRundgangedit(m_ds, CInt(row.Cells("colRundgangID").Value), ModeEnumRundgang.BearbeitenRundgang, m_LiegID, CInt(m_BrandbuchId), m_Jahr, EnumRundgangMangelUebernahme.NormaleEingabe, 0, m_PlugInManager)
                    frmRundgangBearbeiten.Icon = BRSMain.DialogIcon
                    frmRundgangBearbeiten.StartPosition = FormStartPosition.CenterParent
                    frmRundgangBearbeiten.Text = "Rundgang bearbeiten"
                    frmRundgangBearbeiten.ShowDialog()
                    ' The grid is reloaded only when the dialog returns OK; the dialog is disposed
                    ' after its result has been read.
                    If frmRundgangBearbeiten.DialogResult = DialogResult.OK Then
                        LoadDaten()
                    End If
                    frmRundgangBearbeiten.Dispose()

                ElseIf dgRundgang.Columns(e.ColumnIndex).Name = "colMangel" Then
                    ' Mangel bearbeiten 
                    Dim frmMangelbearbeiten As New FRundgangMangel(m_ds, CInt(row.Cells("colRundgangID").Value), m_LiegID)
                    frmMangelbearbeiten.Icon = BRSMain.DialogIcon
                    frmMangelbearbeiten.StartPosition = FormStartPosition.CenterParent
                    frmMangelbearbeiten.Text = "Mangel bearbeiten"
                    frmMangelbearbeiten.ShowDialog()
                    If frmMangelbearbeiten.DialogResult = DialogResult.OK Then
                        LoadDaten()
                    End If
                    frmMangelbearbeiten.Dispose()
                ElseIf dgRundgang.Columns(e.ColumnIndex).Name = "colBilderUpload" Then
                    ' Bilder Upload Formular 
                    Dim SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
                    Dim lgid As String = ""
                    ' Property keys longer than six characters are used alone, shorter ones get
                    ' the object ID appended, e.g. "1234" with "01" gives "1234-01".
                    If m_LiegID.ToString().Length > 6 Then
                        lgid = m_LiegID
                    Else
                        lgid = m_LiegID & "-" & m_ObjID
                    End If

                    ' The document key is the property part plus the round ID, e.g. "1234-01-42",
                    ' stored under DOC_CAT and DOC_WID_ITEM.
                    Dim frm As FDoc = New FDoc(m_ds, m_PlugInManager, DOC_CAT, DOC_WID_ITEM, lgid & "-" & row.Cells("colRundgangID").Value, SecPolicyBrandschutzbuch.AllowWrite)
                    ' The document dialog is configured from the global document server settings.
                    frm.DocServerPath = DocServerLib.DocServer.SettingDocServerPath
                    frm.DocServerVerifyPath = DocServerLib.DocServer.SettingDocServerVerifyPath
                    frm.DocServerTimeOut = DocServerLib.DocServer.SettingDocServerTimeOut
                    frm.DocServerUse = DocServerLib.DocServer.SettingUseDocServer
                    frm.DocAssignType = DocumentAssignType.Planning
                    ' Adding links and removing documents require a group level of at most 500 and
                    ' write permission.
                    If m_SecPolicyBrandschutzbuch.GroupLevel <= 500 AndAlso m_SecPolicyBrandschutzbuch.AllowWrite Then
                        frm.ShowAddLink = True
                        frm.ShowEntfernenColumn = True
                    Else
                        frm.ShowAddLink = False
                        frm.ShowEntfernenColumn = False
                    End If

                    frm.ShowDialog()
                    frm.Dispose()
                    frm = Nothing

                    ' Reloaded without checking the dialog result, since the document count in the
                    ' link text and the thumbnails may have changed.
                    LoadDaten()

                ElseIf dgRundgang.Columns(e.ColumnIndex).Name = "colKamera" Then
                    ' Kamera 
                    Dim frm As New FWebCam(m_ds, m_PlugInManager, DOC_CAT, DOC_WID_ITEM, m_LiegID & "-" & m_ObjID & "-" & row.Cells("colRundgangID").Value)

                    frm.StartPosition = FormStartPosition.CenterParent

                    frm.ShowDialog()

                    ' The grid reloads only when the camera dialog returns OK.
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        LoadDaten()
                    End If
                End If
            End If

        Catch ex As Exception
            ' After an error the grid is reloaded so it reflects whatever the failed action
            ' already changed.
            LogHandler.ShowError(GetType(ucRundgang), "Fehler " & vbNewLine & ex.Message, ex)
            LoadDaten()
        End Try
    End Sub

    ''' <summary>
    ''' The row colour is set while the description cell is formatted, using the defect counts of
    ''' the same row: none present gives white, all fixed gives light green, more present than fixed
    ''' gives light salmon, e.g. 3 and 3 is green, 3 and 1 is salmon.
    ''' </summary>
    Private Sub dgRundgang_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        Try
            If dgRundgang.Columns(e.ColumnIndex).Name = "colBeschr" Then
                ' The comparison uses the cell values, which stay numeric even though their
                ' display is blanked further down.
                If dgRundgang.Rows(e.RowIndex).Cells("colVorh").Value = 0 Then
                    dgRundgang.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                Else
                    If dgRundgang.Rows(e.RowIndex).Cells("colVorh").Value = dgRundgang.Rows(e.RowIndex).Cells("colBeh").Value Then
                        dgRundgang.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen
                    End If
                    ' When more are fixed than present, neither condition holds and the row keeps
                    ' its previous colour.
                    If dgRundgang.Rows(e.RowIndex).Cells("colVorh").Value > dgRundgang.Rows(e.RowIndex).Cells("colBeh").Value Then
                        dgRundgang.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightSalmon
                    End If
                End If
            End If

            If dgRundgang.Columns(e.ColumnIndex).Name = "colBilderUpload" Then
                ' The bound count becomes link text, e.g. 2 is shown as "Dokumente hinzufügen
                ' (2)".
                e.Value = "Dokumente hinzufügen (" & e.Value & ")"
            End If

            If dgRundgang.Columns(e.ColumnIndex).Name = "colWann" Then
                ' Only the displayed text becomes a short date; the cell value keeps the original
                ' date used by the month selection.
                e.Value = FormatDateTime(e.Value, DateFormat.ShortDate)
            End If

            If dgRundgang.Columns(e.ColumnIndex).Name = "colVorh" Then
                ' A zero count is shown blank; the underlying value stays 0.
                If e.Value = 0 Then
                    e.Value = ""
                End If
            End If
            If dgRundgang.Columns(e.ColumnIndex).Name = "colBeh" Then
                If e.Value = 0 Then
                    e.Value = ""
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
 
    ''' <summary>
    ''' Loads a .jpg, .gif or .png file, compared case-insensitively, and returns a copy scaled to
    ''' NewWidth with the aspect ratio kept and the height capped at 850; other extensions and load
    ''' failures return Nothing.
    ''' </summary>
    Function PicResizeByWidth(ByVal SourceImage As String, ByVal NewWidth As Integer) As Bitmap
        Try
            If Path.GetExtension(SourceImage).ToLower = ".jpg" OrElse Path.GetExtension(SourceImage).ToLower = ".gif" OrElse Path.GetExtension(SourceImage).ToLower = ".png" Then
                Try
                    Dim bmp As Bitmap = New Bitmap(SourceImage)
                    ' Scale factor from the requested width, e.g. a 1000x500 image at width 50
                    ' gives 0.05 and a height of 25.
                    Dim scale As Decimal = NewWidth / bmp.Width
                    Dim intNewHeight As Integer = bmp.Height * scale

                    ' If the height would exceed 850 the height is fixed at 850 and the width
                    ' recalculated, e.g. 1000x1000 at width 2000 becomes 850x850.
                    If intNewHeight > 850 Then
                        intNewHeight = 850
                        scale = 850 / bmp.Height
                        NewWidth = bmp.Width * scale
                    End If

                    ' The width is also capped at 850.
                    If NewWidth > 850 Then
                        NewWidth = 850
                        scale = 850 / NewWidth
                        intNewHeight = intNewHeight * scale
                    End If

                    ' The scaled copy is made before the source bitmap is disposed, which releases
                    ' the file the source was loaded from.
                    Dim bmp1 As Bitmap = New Bitmap(bmp, NewWidth, intNewHeight)
                    bmp.Dispose()

                    Return bmp1
                Catch ex As Exception

                    Return Nothing
                End Try

            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Resize des Bildes " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' For each row, queries the documents stored under the round's key, places up to three
    ''' thumbnails in colImg1 to colImg3, hides image columns no row used, sets the Liegenschaft
    ''' column's visibility and writes the totals of the bound rows.
    ''' </summary>
    Public Sub FormatGrid()
        Try
            ' The flags are shared across all rows, so an image column stays visible as soon as
            ' any row has an image in that slot.
            Dim blnAvoid As Boolean = False
            Dim blnAvoid2 As Boolean = False
            Dim blnAvoid3 As Boolean = False

            Dim dauer As Double = 0

            Dim vorh As Integer = 0
            Dim beh As Integer = 0

            Dim fils As New List(Of String)

            ' Every cell is visited but work happens only at colImg1, so there is one document
            ' query per row.
            For Each row As DataGridViewRow In dgRundgang.Rows
                For Each cell As DataGridViewCell In row.Cells
                    Dim rowIndex As Integer = row.Index
                    Dim colIndex As Integer = cell.ColumnIndex

                    If rowIndex >= 0 AndAlso colIndex >= 0 Then
                        If dgRundgang.Columns(colIndex).Name = "colImg1" Then
                            ' Built as property ID, object ID and round ID, the same key the
                            ' camera dialog stores images under.
                            Dim rkvKey As String = m_LiegID & "-" & m_ObjID & "-" & dgRundgang.Rows(rowIndex).Cells("colRundgangID").Value
                            Dim sqlDoc As String = " select  doc.Name,doc.Path,doc.RKVID,doc.Ext,db.Docid as dbdocid" & vbNewLine
                            sqlDoc = sqlDoc & " from ixDoc doc" & vbNewLine
                            sqlDoc = sqlDoc & " left join T_DOC_BIN db on db.DocId = doc.id" & vbNewLine
                            sqlDoc = sqlDoc & " where doc.ID in (select docid from T_DOC_EXT where T_DOC_EXT.CategoryID=" & DOC_CAT & " and T_DOC_EXT.WID" & vbTab & " = " & DOC_WID_ITEM & vbNewLine
                            ' Single quotes in the key are doubled so the value stays inside the
                            ' SQL string literal.
                            sqlDoc = sqlDoc & " and RKV_ID='" & rkvKey.Replace("'", "''") & "')" & vbNewLine

                            Dim dt As DataTable = m_ds.RunQuery(sqlDoc)
                            ' Slot counter for the row: 1 goes to colImg1, 2 and 3 to the next two
                            ' columns.
                            Dim cnt As Integer = 1
                            If dt.Rows.Count > 0 Then
                                For Each documentRow As DataRow In dt.Rows
                                    ' The file path is assembled from the document's stored path,
                                    ' name and extension.
                                    Dim tmpDoc As String = IO.Path.Combine(documentRow("PATH"), documentRow("NAME") & "." & documentRow("ext"))

                                    ' A document whose file exists is resized from disk; otherwise
                                    ' a stored database thumbnail is used.
                                    If System.IO.File.Exists(tmpDoc) Then
                                        ' aus dem Docserver
                                        Dim b As Image
                                        ' Only the first three documents are resized; later ones
                                        ' only advance the counter.
                                        If cnt <= 3 Then
                                            b = PicResizeByWidth(tmpDoc, 50)
                                        End If
                                        If cnt = 1 Then
                                            dgRundgang(colIndex, rowIndex).Value = b
                                            blnAvoid = True
                                        ElseIf cnt = 2 Then
                                            dgRundgang(colIndex + 1, rowIndex).Value = b
                                            blnAvoid2 = True
                                        ElseIf cnt = 3 Then
                                            dgRundgang(colIndex + 2, rowIndex).Value = b
                                            blnAvoid3 = True
                                        End If
                                        cnt = cnt + 1
                                    Else
                                        ' aus der Datenbank (Neue Bilder) 
                                        If IsDBNull(documentRow("dbdocid")) = False Then
                                            If cnt <= 3 Then
                                                ' The thumbnail is loaded by the document ID taken
                                                ' from the joined binary table.
                                                Dim doc As Document = DocumentHelper.LoadDocumentThumbnail(CInt(documentRow("dbdocid")), m_ds)
                                                If doc IsNot Nothing Then
                                                    If doc.Thumbnail IsNot Nothing Then
                                                        Dim tmpId As Integer = doc.Id
                                                        Dim bt As Image = BLL.FMCommon.ImageFromBuffer((doc.Thumbnail))
                                                        ' Database thumbnails are scaled to 50 by 50, while
                                                        ' files from disk are scaled to width 50 by
                                                        ' PicResizeByWidth.
                                                        bt = FMCommon.ResizeImage(bt, New Size(50, 50), True)
                                                        If cnt = 1 Then
                                                            dgRundgang(colIndex, rowIndex).Value = bt
                                                            blnAvoid = True
                                                        ElseIf cnt = 2 Then
                                                            dgRundgang(colIndex + 1, rowIndex).Value = bt
                                                            blnAvoid2 = True
                                                        ElseIf cnt = 3 Then
                                                            dgRundgang(colIndex + 2, rowIndex).Value = bt
                                                            blnAvoid3 = True
                                                        End If
                                                        ' The slot advances only when a thumbnail was
                                                        ' actually placed.
                                                        cnt = cnt + 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                Next
                            End If

                        End If
                    End If

                Next
            Next

            ' unnötige Docserver Temp Files löschen
            Try
                For Each f As String In fils
                    If IO.File.Exists(f) Then
                        IO.File.Delete(f)
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Summe der benötigten Zeit und der Mängel
            Dim dt_result As DataTable = dgRundgang.DataSource
            For Each rownew As DataRow In dt_result.Rows
                dauer = dauer + (rownew("dauer") * 60)
                If IsDBNull(rownew("dauermin")) = False Then
                    dauer = dauer + rownew("dauermin")
                End If
                vorh = vorh + rownew("cntVorhanden")
                beh = beh + rownew("cntBehoben")
            Next

            ' Guards the name lookups below, which would fail if the columns had not been built.
            If dgRundgang.Columns.Count > 0 Then
                ' entsprechend der datenabbrufstruktur, Bilder ausblenden, falls vorhanden
                dgRundgang.Columns("colImg1").Visible = blnAvoid
                dgRundgang.Columns("colImg2").Visible = blnAvoid2
                dgRundgang.Columns("colImg3").Visible = blnAvoid3
            End If
            ' Spalte Liegenschaft, anzeigen, wenn für alle Liegenschaften aufgelistet
            If cmbRundgang.SelectedItem = "für alle Liegenschaften" Then
                dgRundgang.Columns("colLiegenschaft").Visible = True
            ElseIf dgRundgang.Columns("colLiegenschaft") IsNot Nothing Then
                dgRundgang.Columns("colLiegenschaft").Visible = False
            End If

            ' Anzahl Rundgänge und die benötigte Zeit, sie auf dem Formular anzeigen
            lbZeit.Text = FMCommon.minToTime(dauer, False)
            ' Counts the grid rows, which match the rows of the bound table.
            lbRundgang.Text = dgRundgang.Rows.Count
            lbMBeh.Text = beh
            lbMvorh.Text = vorh
        Catch ex As Exception
            LogHandler.LogError(GetType(ucRundgang), "Fehler in der Funktion FormatGrid", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only raises RundgangEnde; closing or removing the control is left to the host.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        RaiseEvent RundgangEnde(Me, New EventArgs())

    End Sub

    ''' <summary>
    ''' A stored setting decides whether the new round copies the open defects of the property's
    ''' last round or starts empty.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim frm As FRundgangedit = Nothing
            If PropertyService.Get("RKVView.Brandschutzmanagement.BSB.NeuerRundgangMangelUebernehmenVonLetzten", False) Then
                ' The most recent round of this property supplies the defects to carry over.
                Dim lastRundgangID As Integer = Dblayer.GetLetzteRundgangIDByRKVID(m_ds, m_LiegID)
                frm = New FRundgangedit(m_ds, -1, ModeEnumRundgang.NeuRundgang, m_LiegID, CInt(m_BrandbuchId), m_Jahr, EnumRundgangMangelUebernahme.UebernahmeDerMangel, lastRundgangID, m_PlugInManager)
                frm.Text = "Rundgang hinzufügen mit offene Mangel"
            Else
                frm = New FRundgangedit(m_ds, -1, ModeEnumRundgang.NeuRundgang, m_LiegID, CInt(m_BrandbuchId), m_Jahr, EnumRundgangMangelUebernahme.NormaleEingabe, 0, m_PlugInManager)
                frm.Text = "Rundgang hinzufügen"
            End If
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Icon = BRSMain.DialogIcon
            frm.ShowDialog()
            ' The grid is reloaded whatever the dialog returned.
            frm.Dispose()

            LoadDaten()
        Catch ex As Exception
            LogHandler.LogError(GetType(ucRundgang), "Fehler beim Öffnen des Fensters", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the checkbox cell of every row; because the column is bound, the "report" field read by
    ''' cmdReport_Click changes too.
    ''' </summary>
    Private Sub AlleAuswählenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleAuswählenToolStripMenuItem.Click
        For Each row As DataGridViewRow In Me.dgRundgang.Rows
            row.Cells("colReport").Value = True
        Next
    End Sub
    Private Sub KeineAuswählenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeineAuswählenToolStripMenuItem.Click
        For Each row As DataGridViewRow In Me.dgRundgang.Rows
            row.Cells("colReport").Value = False
        Next
    End Sub

    ''' <summary>
    ''' Inverts the report selection: DBNull and False become True, any other value becomes False.
    ''' </summary>
    Private Sub AuswahlUmkehrenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuswahlUmkehrenToolStripMenuItem.Click
        For Each row As DataGridViewRow In Me.dgRundgang.Rows
            If IsDBNull(row.Cells("colReport").Value) Then
                row.Cells("colReport").Value = True
            ElseIf row.Cells("colReport").Value = False Then
                row.Cells("colReport").Value = True
            Else
                row.Cells("colReport").Value = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every row and then ticks only those whose date falls in the current month and year;
    ''' the cell holds the raw date, not the formatted text.
    ''' </summary>
    Private Sub DiesesMonatWählenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiesesMonatWählenToolStripMenuItem.Click
        For Each row As DataGridViewRow In Me.dgRundgang.Rows
            row.Cells("colReport").Value = False
            Dim wann As DateTime = row.Cells("colWann").Value
            If wann.Month = Now.Month And wann.Year = Now.Year Then
                row.Cells("colReport").Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Paints both summary tables in the same pattern: in row 0, columns 0 and 1 get the first
    ''' colour and other columns the second; row 1 is the reverse, and further rows are not filled.
    ''' </summary>
    Private Sub TableLayoutPanel3_CellPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.TableLayoutCellPaintEventArgs) Handles TableLayoutPanel3.CellPaint, TableLayoutPanel4.CellPaint
        Try
            ' The labels are recoloured on every paint so they match the cell backgrounds drawn
            ' below.
            Label1.BackColor = m_Color1
            lbRundgang.BackColor = m_Color1
            Label7.BackColor = m_Color1
            lbMBeh.BackColor = m_Color1

            Label5.BackColor = m_Color2
            lbZeit.BackColor = m_Color2
            Label6.BackColor = m_Color2
            lbMvorh.BackColor = m_Color2

            lbRundgangAlle.BackColor = m_Color1
            lbZeitAlle.BackColor = m_Color2
            lbMbehAlle.BackColor = m_Color1
            lbMvorhAlle.BackColor = m_Color2

            Label25.BackColor = m_Color2
            Label26.BackColor = m_Color2
            Label24.BackColor = m_Color1
            Label27.BackColor = m_Color1
            If e.Row = 0 Then
                If e.Column = 0 OrElse e.Column = 1 Then
                    Using br As New SolidBrush(m_Color1)
                        e.Graphics.FillRectangle(br, e.CellBounds)
                    End Using
                Else
                    Using br As New SolidBrush(m_Color2)
                        e.Graphics.FillRectangle(br, e.CellBounds)
                    End Using
                End If
            ElseIf e.Row = 1 Then
                If e.Column = 0 OrElse e.Column = 1 Then
                    Using br As New SolidBrush(m_Color2)
                        e.Graphics.FillRectangle(br, e.CellBounds)
                    End Using
                Else
                    Using br As New SolidBrush(m_Color1)
                        e.Graphics.FillRectangle(br, e.CellBounds)
                    End Using
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucRundgang), "Fehler " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the AutoIDs of rows whose "report" field is 1, sums their duration in minutes and
    ''' opens a report window for them, or asks the user to select rounds first.
    ''' </summary>
    Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click
        Try

            Dim AutoId(0) As String
            AutoId(0) = "000000-000-000"
            Dim Description As String = ""
            Dim dauer As Integer = 0
            Dim ids As String = ""
            Dim dt As DataTable
            dt = Me.dgRundgang.DataSource
            For Each row As DataRow In dt.Rows
                If IsDBNull(row("report")) = False Then
                    If row("report") = 1 Then
                        ' Each ID is quoted and followed by a comma, e.g. IDs 5 and 9 give
                        ' "'5','9',".
                        ids = ids & "'" & row("AutoID") & "',"
                        ' Dauer insgesammt berechnen, um die Angabe der Rundgangszeit in der Beschreibung des Reports zu generieren.
                        dauer = dauer + (row("dauer") * 60)
                        If IsDBNull(row("dauermin")) = False Then
                            dauer = dauer + row("dauermin")
                        End If
                    End If
                End If
            Next
            ' Removes the trailing comma; an empty string here means nothing was selected.
            ids = ids.TrimEnd(","c)

            If ids <> String.Empty Then
                Dim SourceReportDir As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath
                ' The report window gets the report directory, the report name, a fixed ID array,
                ' the connection, an empty description and the current user's name.
                Dim m_ReportWindow As DRARALIO.FReports = New DRARALIO.FReports(SourceReportDir, "BRANDRUNDGANG", AutoId, m_ds.Connection, Description, DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.UsercontrolInOwnWindow, EnumReportAusgabe.NoSelection)


                ' verhindert falschen Filter
                m_ReportWindow.Filter = DRARALIO.FReports.FilterScope.BRANDRUNDGANG
                ' These handlers link the window back to this control, which removes it on close
                ' and arranges, minimizes, restores and enriches its data.
                AddHandler m_ReportWindow.FormClosing, AddressOf ReportFormClosing
                AddHandler m_ReportWindow.ArrangeReportWindows, AddressOf ArrangeReportWindows
                AddHandler m_ReportWindow.MinimizeReportWindows, AddressOf MinimizeWindows
                AddHandler m_ReportWindow.RestoreReportWindows, AddressOf RestoreWindows
                AddHandler m_ReportWindow.UpdateReportDataSetEvent, AddressOf UpdateReportDataset

                ' The quoted ID list is handed to the report's SQL as the @rundgangIDs parameter.
                m_ReportWindow.SQLParameters.Add("@rundgangIDs", ids)

                ' ReportParameter erzeugen
                ' Parameter für Report
                m_ReportWindow.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("RundgangZeitInStunden", dauer))

                Call Dblayer.LoadParameterReportEmailTel(m_ds, m_ReportWindow)

                ' The window is registered under its ID before being shown, so the arrange and
                ' minimize handlers include it.
                m_ReportWindows.Add(m_ReportWindow.ID, m_ReportWindow)
                m_ReportWindow.StartPosition = FormStartPosition.CenterScreen
                m_ReportWindow.Show()
            Else
                MsgBox("Bitte wählen Sie zuerst die Rundgänge aus, über welche Sie Informationen erhalten wollen!", MsgBoxStyle.Information, "Liegenschaftskurzinfo...")
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucRundgang), "Fehler beim Öffnen des Berichts" & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes a closing report window from the dictionary unless its Tag is "IGNORE"; errors are
    ''' swallowed.
    ''' </summary>
    Private Sub ReportFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            Dim frm As DRARALIO.FReports = DirectCast(sender, DRARALIO.FReports)
            Dim frmIDParam As Guid = CType(frm.ID, Guid)
            If m_ReportWindows.ContainsKey(frmIDParam) AndAlso frm.Tag <> "IGNORE" Then
                m_ReportWindows.Remove(frmIDParam)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tiles all tracked report windows side by side across the working area of the sender's
    ''' screen, e.g. width 1920 with 3 windows gives 640 pixels each at x 0, 640 and 1280, at full
    ''' height.
    ''' </summary>
    Private Sub ArrangeReportWindows(ByVal sender As Object, ByVal e As EventArgs)

        Dim currentScreen As Screen = Screen.FromHandle(DirectCast(sender, DRARALIO.FReports).Handle)

        Dim windowWidth As Integer = CInt(currentScreen.WorkingArea.Width / m_ReportWindows.Count)

        Dim cnt As Integer = 0

        ' Windows are placed in dictionary enumeration order and set to Normal first so location
        ' and size take effect.
        For Each frm As Form In m_ReportWindows.Values
            frm.WindowState = FormWindowState.Normal
            frm.Location = New Point(windowWidth * cnt, 0)
            frm.Size = New Size(windowWidth, currentScreen.WorkingArea.Height)
            cnt = cnt + 1
        Next
    End Sub

    ''' <summary>
    ''' Minimizes every tracked report window, whichever window raised the event.
    ''' </summary>
    Private Sub MinimizeWindows(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In m_ReportWindows.Values
            frm.WindowState = FormWindowState.Minimized
        Next
    End Sub

    ''' <summary>
    ''' Restores every tracked report window to Normal.
    ''' </summary>
    Private Sub RestoreWindows(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In m_ReportWindows.Values
            frm.WindowState = FormWindowState.Normal
        Next
    End Sub

    ''' <summary>
    ''' Skips everything while m_ds is not yet assigned, as during InitializeComponent in the
    ''' constructor.
    ''' </summary>
    Private Sub chkFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilter.CheckedChanged

        If m_ds IsNot Nothing Then
            tbJahr.Enabled = chkFilter.Checked
            tbMonat.Enabled = chkFilter.Checked

            chkFilterMonat.Enabled = chkFilter.Checked
            ' Changing the month checkbox raises its own handler, which also reloads, so one
            ' toggle can load the data twice.
            chkFilterMonat.Checked = chkFilter.Checked

            LoadDaten()
        End If
    End Sub

    ''' <summary>
    ''' Enables the month field to match the month filter and reloads.
    ''' </summary>
    Private Sub chkFilterMonat_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterMonat.CheckedChanged
        Try
            tbMonat.Enabled = chkFilterMonat.Checked
            LoadDaten()
        Catch ex As Exception
            LogHandler.LogError(GetType(ucRundgang), ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A year change reloads only while the date filter is active, since the query ignores the
    ''' fields otherwise.
    ''' </summary>
    Private Sub tbJahr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbJahr.ValueChanged
        If chkFilter.Checked Then

            LoadDaten()
        End If
    End Sub

    Private Sub tbMonat_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMonat.ValueChanged
        If chkFilter.Checked Then

            LoadDaten()
        End If
    End Sub

    ''' <summary>
    ''' Reloads on every selection change; during Load the reject flag makes this a no-op.
    ''' </summary>
    Private Sub cmbRundgang_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRundgang.SelectedIndexChanged
        LoadDaten()
    End Sub

    ''' <summary>
    ''' Creates a new round that copies the open defects of the selected row, which the right-click
    ''' handler selects first; with no selection SelectedRows(0) throws and the error is shown.
    ''' </summary>
    Private Sub cmnuRundgangMangelUebernehmen_Click(sender As Object, e As EventArgs) Handles cmnuRundgangMangelUebernehmen.Click
        Try
            Dim intRundgangID As Integer = CInt(dgRundgang.SelectedRows(0).Cells("colRundgangID").Value)
            Dim frmRundgangVon As New FRundgangedit(m_ds, -1, ModeEnumRundgang.NeuRundgang, m_LiegID, CInt(m_BrandbuchId), m_Jahr, EnumRundgangMangelUebernahme.UebernahmeDerMangel, intRundgangID, m_PlugInManager)
            frmRundgangVon.StartPosition = FormStartPosition.CenterParent
            frmRundgangVon.Text = "Rundgang hinzufügen mit offene Mangel"
            frmRundgangVon.Icon = BRSMain.DialogIcon
            frmRundgangVon.ShowDialog()
            frmRundgangVon.Dispose()
            LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucRundgang), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuRundgangAnlegen_Click(sender As Object, e As EventArgs) Handles cmnuRundgangAnlegen.Click
        Try
            ' kein Mängel nicht mehr automatisch übernehmen
            Dim frmRundgangNeu As New FRundgangedit(m_ds, -1, ModeEnumRundgang.NeuRundgang, m_LiegID, CInt(m_BrandbuchId), m_Jahr, EnumRundgangMangelUebernahme.NormaleEingabe, 0, m_PlugInManager)
            frmRundgangNeu.StartPosition = FormStartPosition.CenterParent
            frmRundgangNeu.Text = "Rundgang hinzufügen"
            frmRundgangNeu.Icon = BRSMain.DialogIcon
            frmRundgangNeu.ShowDialog()
            frmRundgangNeu.Dispose()
            LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucRundgang), "Fehler " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the row under the pointer so the context menu actions work on the clicked round.
    ''' </summary>
    Private Sub dgRundgang_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dgRundgang.CellContextMenuStripNeeded

        Try
            Me.dgRundgang.Rows(e.RowIndex).Selected = True
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucRundgang), "Fehler  " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Works on a copy of the report data and fills the DocData1, DocData2, … columns of each row
    ''' with the round's images as Base64 JPEG text.
    ''' </summary>
    Private Sub UpdateReportDataset(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)
        ' Code erstellen, die beim Übertragen der Daten für den Bericht ausgeführt werden kann
        ' Kopie der Übergebenen Daten besorgen
        Try
            e.UpdatedData = e.Data.Copy()

            For Each row As DataRow In e.UpdatedData.Rows
                ' Images hinzufügen
                Dim dtImages As DataTable = Dblayer.Rundgangmangeldetail_LoadImages(m_ds, row)
                ' The null-conditional check treats a Nothing table like an empty one.
                If dtImages?.Rows.Count > 0 Then
                    ' 3 Bilder einfügen, vergleich Brandschutzbuchbericht
                    Dim i As Integer = 1
                    For Each rowimages As DataRow In dtImages.Rows
                        ' Stops at the first DocData column the report data does not have, so the
                        ' report's columns limit the number of images.
                        If Not e.UpdatedData.Columns.Contains("DocData" & i) Then Exit For
                        Try
                            Dim newImage As System.Drawing.Bitmap = DocumentHelper.GetImageFromDatabaseDocument(m_ds, Integer.Parse(rowimages("docid")), "Bitmap")

                            Dim ratio As Double = newImage.Size.Width / newImage.Size.Height
                            ' Images are scaled to width 450 with the aspect ratio kept, e.g.
                            ' 900x600 becomes 450x300.
                            Dim scale As Double = 450 / newImage.Size.Width

                            Dim resizedImage As System.Drawing.Bitmap = New Bitmap(newImage, New Size(450, newImage.Size.Height * scale))
                            newImage.Dispose()
                            Dim imgstream As New MemoryStream()
                            resizedImage.Save(imgstream, ImageFormat.Jpeg)
                            resizedImage.Dispose()
                            ' The encoded JPEG is copied from the stream into a byte array of its
                            ' exact length before conversion to Base64.
                            Dim img(CInt(imgstream.Length) - 1) As Byte
                            imgstream.Position = 0
                            imgstream.Read(img, 0, img.Length)
                            imgstream.Dispose()

                            Dim imgBase64 As String = Convert.ToBase64String(img)

                            row("DocData" & i) = imgBase64
                            ' The index advances only after a successful image, so a failing image
                            ' does not leave an empty DocData column.
                            i = i + 1
                        Catch ex As Exception
                            LogHandler.LogError(GetType(ucRundgang), "Fehler beim Laden eines Bildes für den Bericht", ex)
                        End Try
                    Next
                End If
            Next
            ' Bilder einfügen Nde
 
        Catch ex As Exception
            LogHandler.LogError(GetType(ucRundgang), "Fehler beim Aufbereiten der Berichtsdaten", ex)
        End Try

    End Sub
End Class
