Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.BLL.PM
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Public Class ucExterneBrandschutz
#Region "PRIVATE"
    ''' <summary>
    ''' Together with m_liegid, m_BrandAutoId selects the rows LoadDaten fetches;
    ''' m_brandschutzbuchID is only assigned by the constructor.
    ''' </summary>
    Dim m_brandschutzbuchID, m_BrandAutoId As Integer
    ''' <summary>
    ''' Filters the fetched dates and is appended to both the heading and the print title.
    ''' </summary>
    Dim m_liegid As String
    Dim m_ds As TORTERIODataSource
    Dim m_PluginManager As PlugInManager

    ''' <summary>
    ''' Table behind the grid; cmdSave reads the row states from it, so edits made through the
    ''' sorted view must land in these same rows.
    ''' </summary>
    Dim m_dt As DataTable

#End Region

#Region "Events"
    Delegate Sub ExterneInfoEndeEventHandler(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised only by the Close button; the host decides what happens to the control afterwards.
    ''' </summary>
    Public Event ExterneInfoEnde As ExterneInfoEndeEventHandler
#End Region

    Public Sub New(ds As TORTERIODataSource, Brandschutzbuch As Integer, BrandAutoID As Integer, liegid As String, Pluginmanager As PlugInManager, TextFuerUeberschrift As String)
        MyBase.New()
        InitializeComponent()

        m_ds = ds
        m_brandschutzbuchID = Brandschutzbuch
        m_liegid = liegid
        m_BrandAutoId = BrandAutoID
        m_PluginManager = Pluginmanager
        ' The print button starts hidden, so cmdPrint_Click runs only if something makes it
        ' visible.
        cmdPrint.Visible = False
        ' With auto-generation off, the grid shows only the columns added in LoadStruktur, each
        ' bound by its data property name.
        dgExtern.AutoGenerateColumns = False
        RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgExtern)
        ' No space is inserted, so a heading "Prüfungen" with liegid "A12" becomes
        ' "Prüfungen(A12)".
        lbUeberschrift.Text = TextFuerUeberschrift & "(" & m_liegid & ")"
    End Sub

    Private Sub ucExterneBrandschutz_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadStruktur()
        LoadDaten()
    End Sub
#Region "Struktur und Daten"
    ''' <summary>
    ''' The fourth argument of each call is the field name of the fetched table that the column
    ''' binds to. Any exception is only logged, so a failure partway leaves the grid with the
    ''' columns added so far.
    ''' </summary>
    Private Sub LoadStruktur()
        Try
            FMCommon.AddTextboxColumnToDG(dgExtern, "colObergruppe", "Gruppe", "obergruppe", 10, 210, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgExtern, "colBeschreibung", "Beschreibung", "beschreibung", 10, 250, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddDatumColumnToDG(dgExtern, "colLetztePruefung", "letzte Insp.", "letzte", 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            FMCommon.AddDatumColumnToDG(dgExtern, "colNaechstePruefung", "nächste Insp.", "naechste", 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            FMCommon.AddDatumColumnToDG(dgExtern, "colErinnerung", "Erinnerung", "erinnerung", 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            FMCommon.AddTextboxColumnToDG(dgExtern, "colAnzahl", "Intervall", "Intervall1", 10, 60, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' The lookup keys are typed Integer so the combo value matches the integer einheit1
            ' codes tested in dgExtern_CellValueChanged.
            Dim dt As New DataTable()
            dt.Columns.Add("EinheitID", GetType(Integer))
            dt.Columns.Add("Einheit")
            LoadCombodt(dt)
            ' Displays the Einheit text for the row's einheit1 code; the stored value stays the
            ' EinheitID.
            FMCommon.AddCmbBoxColumnToDG(dgExtern, "colCmb", "Dauer", "einheit1", 100, dt, "Einheit", "EinheitID", DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.NotSet)
            ' Fill mode gives this link column the remaining width; clicks on it are handled in
            ' dgExtern_CellContentClick.
            FMCommon.AddLinkColumnToDG(dgExtern, "colDokumente", "", "dokumente", 100, DataGridViewAutoSizeColumnsMode.Fill, False, True)
        Catch ex As Exception
            LogHandler.LogError(GetType(ucExterneBrandschutz), "Fehler beim Laden der Struktur", ex)
        End Try
    End Sub
    Private Sub LoadDaten()
        Try
            m_dt = FMBrandschutz.GetTermineByBrandAutoIDKorrekteTexte(m_ds, m_BrandAutoId, m_liegid)
            dgExtern.DataSource = m_dt
            ' The grid is rebound to the table's DefaultView sorted by obergruppe and then sort.
            ' The underlying rows are still those of m_dt, so the save loop sees the edits.
            Dim dv As DataView = CType(dgExtern.DataSource, DataTable).DefaultView
            dv.Sort = "obergruppe,sort"
            dgExtern.DataSource = dv
            ' Counts the rows of m_dt itself, so an empty fetch shows the warning and any other
            ' result clears it.
            If m_dt.Rows.Count = 0 Then
                lbHinweis.Text = "ACHTUNG: Keine Anzeige, da im Brandschutzmanagement noch keine Daten gespeichert wurden."
            Else
                lbHinweis.Text = ""
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(ucExterneBrandschutz), "Fehler beim Laden der Daten", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the lookup with the placeholder -1 and the codes 2 to 7. The same numbers drive the
    ''' branches in dgExtern_CellValueChanged, so a new unit has to be added in both places.
    ''' </summary>
    Private Sub LoadCombodt(ByRef dt As DataTable)
        Try
            Dim dr As DataRow = dt.NewRow()
            dr.Item("EinheitID") = -1
            dr.Item("Einheit") = "Bitte wählen"
            dt.Rows.Add(dr)

            dr = dt.NewRow()
            dr.Item("EinheitID") = 2
            dr.Item("Einheit") = "Tag(e)"
            dt.Rows.Add(dr)

            dr = dt.NewRow()
            dr.Item("EinheitID") = 3
            dr.Item("Einheit") = "Woche(n)"
            dt.Rows.Add(dr)

            dr = dt.NewRow()
            dr.Item("EinheitID") = 4
            dr.Item("Einheit") = "Monat(e)"
            dt.Rows.Add(dr)

            dr = dt.NewRow()
            dr.Item("EinheitID") = 5
            dr.Item("Einheit") = "Quartal(e)"
            dt.Rows.Add(dr)

            dr = dt.NewRow()
            dr.Item("EinheitID") = 6
            dr.Item("Einheit") = "Halbjahr(e)"
            dt.Rows.Add(dr)

            dr = dt.NewRow()
            dr.Item("EinheitID") = 7
            dr.Item("Einheit") = "Jahr(e)"
            dt.Rows.Add(dr)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucExterneBrandschutz), "Fehler beim Befüllen der Combodaten " & ex.Message, ex)
        End Try
    End Sub
#End Region
#Region "DataGrid Events"
    ''' <summary>
    ''' Only the three date columns are reformatted, and non-null values are shown as day, month and
    ''' four-digit year separated by dots. Exceptions are swallowed, so a value that cannot be
    ''' formatted keeps its default display.
    ''' </summary>
    Private Sub dgExtern_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgExtern.CellFormatting

#Region "Format Datum Datetimepicker Spaltenformat"

        Try
            ' Header cells report index -1 and are ignored.
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                Exit Sub
            End If

            If dgExtern.Columns(e.ColumnIndex).Name = "colLetztePruefung" OrElse dgExtern.Columns(e.ColumnIndex).Name = "colNaechstePruefung" OrElse dgExtern.Columns(e.ColumnIndex).Name = "colErinnerung" Then
                If Not IsDBNull(e.Value) Then
                    e.Value = Format(e.Value, "dd.MM.yyyy")
                End If
            End If
        Catch ex As Exception
        End Try
#End Region
    End Sub

    ''' <summary>
    ''' Maps the clicked row's tername to a position ID, works out the write rights, and opens the
    ''' document dialog modally for that row's zuidtext. A tername not listed below keeps PosID 0,
    ''' while BereichID is fixed.
    ''' </summary>
    Private Sub dgExtern_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgExtern.CellContentClick
        Try
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                Exit Sub
            End If

            If dgExtern.Columns(e.ColumnIndex).Name = "colDokumente" Then
                Dim BereichID As Integer = 701
                Dim PosID As Integer = 0

                Dim drv As DataRowView = dgExtern.Rows(e.RowIndex).DataBoundItem
                ' Several tername values share one position ID. For example, WandhydrantPruef,
                ' WandhydrantWar and the 2-, 4- and 5-year variants all give 125.
                If drv.Item("tername") = "elAnlagePruef" OrElse drv.Item("tername") = "elAnlageFluchtweg" OrElse drv.Item("tername") = "elAnlageFluchtwegRev" OrElse drv.Item("tername") = "elAnlageNotbeleuchtungPr" OrElse drv.Item("tername") = "elAnlageNotbeleuchtungRev" Then
                    PosID = 109
                ElseIf drv.Item("tername") = "BlitzschutzPruef" Then
                    PosID = 110
                ElseIf drv.Item("tername") = "BrandVerhuetungSelbstPruef" OrElse drv.Item("tername") = "BrandVerhuetungSelbstWar" OrElse drv.Item("tername") = "BrandSafe" Then
                    PosID = 122
                ElseIf drv.Item("tername") = "Feuerloescher" Then
                    PosID = 123
                ElseIf drv.Item("tername") = "BrandVerhuetungLtgPruef" OrElse drv.Item("tername") = "BrandVerhuetungLtgWar" OrElse drv.Item("tername") = "BrandVerhuetungLtgPruef4Jahre" OrElse drv.Item("tername") = "BrandVerhuetungLtgPruef2Jahre" OrElse drv.Item("tername") = "BrandVerhuetungLtgPruef5Jahre" Then
                    PosID = 124
                ElseIf drv.Item("tername") = "WandhydrantPruef" OrElse drv.Item("tername") = "WandhydrantWar" OrElse drv.Item("tername") = "WandhydrantPruef4Jahre" OrElse drv.Item("tername") = "WandhydrantPruef2Jahre" OrElse drv.Item("tername") = "WandhydrantPruef5Jahre" Then
                    PosID = 125
                ElseIf drv.Item("tername") = "BrandVerhuetungSprinklerPruef" OrElse drv.Item("tername") = "BrandVerhuetungSprinklerWar" Then
                    PosID = 126
                ElseIf drv.Item("tername") = "DruckbelueftungPruef" OrElse drv.Item("tername") = "DruckbelueftungWar" Then
                    PosID = 127
                ElseIf drv.Item("tername") = "GasloeschanlagePruef" OrElse drv.Item("tername") = "GasloeschanlageWar" Then
                    PosID = 128
                ElseIf drv.Item("tername") = "RauchWaermeAnlagePruef" OrElse drv.Item("tername") = "RauchWaermeAnlageWar" Then
                    PosID = 129
                ElseIf drv.Item("tername") = "TBPruef" Then
                    PosID = 130
                ElseIf drv.Item("tername") = "TFPruef" Then
                    PosID = 131
                ElseIf drv.Item("tername") = "BrandschutzklappeWar" Then
                    PosID = 132
                ElseIf drv.Item("tername") = "BREPruef" OrElse drv.Item("tername") = "BRERevision" Then
                    PosID = 134
                ElseIf drv.Item("tername") = "STERPruef" Then
                    PosID = 135
                ElseIf drv.Item("tername") = "ObjektfunkanlagePruef" OrElse drv.Item("tername") = "ObjektfunkanlageWar" Then
                    PosID = 180
                End If
                Dim Sec As DRARALIOSecurityPolicy 'Sicherheitsrichtlinie
                Dim SecBrandschutz As DRARALIOSecurityPolicy 'Sicherheitsrichtlinie


                ' Sicherheitsrichtlinie
                Sec = DirectCast(DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", drv("ZUIDTEXT")), DRARALIOSecurityPolicy)

                ' Das lese und Schreibrecht aus deren Security nehmen
                SecBrandschutz = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
                ' Each document server setting is read from PropertyService, and the literal is
                ' used when the key is absent, such as 120 for the timeout.
                Dim docview As New FDoc(m_ds, m_PluginManager, BereichID, PosID, drv.Item("zuidtext"), (Sec.AllowWrite Or SecBrandschutz.AllowWrite)) With {
                    .DocServerPath = PropertyService.[Get](Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente"),
                    .DocServerVerifyPath = PropertyService.[Get](Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify"),
                    .DocServerTimeOut = PropertyService.[Get](Of Integer)("RKVView.Documents.Timeout", 120),
                    .DocServerUse = PropertyService.[Get](Of Boolean)("RKVView.Documents.UseDocServer", True),
                    .ShowAddLink = True,
                    .ShowEntfernenColumn = Sec.AllowWrite,
                    .DocAssignType = Documents.DocumentAssignType.Termine___Ereignisse
                }
                ' ShowDialog blocks until the user closes the dialog, so the control is disposed
                ' only after it has closed.
                docview.ShowDialog()
                docview.Dispose()

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucExterneBrandschutz), "Fehler " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Any cell change enables saving, whether or not the automatic date calculation is switched
    ''' on.
    ''' </summary>
    Private Sub dgExtern_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgExtern.CellValueChanged
        Try
            cmdSave.Enabled = True
            ' The recalculation is opt-in and defaults to False when the property is not set.
            If PropertyService.[Get](Of Boolean)("RKVView.Brandschutz.AutomatischeDatumsberechnung", False) Then
                Dim drv As DataRowView = dgExtern.Rows(e.RowIndex).DataBoundItem
                ' Recalculates only when intervall1 is a positive number and einheit1 is set and
                ' not the placeholder -1; otherwise naechste is left as entered.
                If drv.Item("intervall1").ToString() <> String.Empty AndAlso IsNumeric(drv.Item("intervall1")) AndAlso drv.Item("intervall1") > 0 AndAlso Not IsDBNull(drv.Item("einheit1")) AndAlso drv.Item("einheit1") <> -1 Then
                    Dim ltzte As Date = drv.Item("letzte")

                    ' naechste is letzte plus the interval in the chosen unit. For example,
                    ' intervall1 3 with code 3 adds 21 days, 2 with code 5 (quarters) adds 6
                    ' months, and 1 with code 6 also adds 6 months.
                    If drv.Item("einheit1") = 2 Then
                        drv.Item("naechste") = ltzte.AddDays(drv.Item("intervall1"))
                    ElseIf drv.Item("einheit1") = 3 Then
                        drv.Item("naechste") = ltzte.AddDays(drv.Item("intervall1") * 7)
                    ElseIf drv.Item("einheit1") = 4 Then
                        drv.Item("naechste") = ltzte.AddMonths(drv.Item("intervall1"))
                    ElseIf drv.Item("einheit1") = 5 Then
                        drv.Item("naechste") = DateAdd(DateInterval.Quarter, drv.Item("intervall1"), ltzte)
                    ElseIf drv.Item("einheit1") = 6 Then
                        drv.Item("naechste") = ltzte.AddMonths(drv.Item("intervall1") * 6)
                    ElseIf drv.Item("einheit1") = 7 Then
                        drv.Item("naechste") = ltzte.AddYears(drv.Item("intervall1"))
                    End If
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucExterneBrandschutz), "Fehler beim Setzen des neuen Datum " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling here keeps the grid from showing its default error dialog for values it cannot
    ''' parse or display.
    ''' </summary>
    Private Sub dgExtern_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgExtern.DataError
        e.Cancel = True
    End Sub
#End Region
#Region "Buttons"
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        RaiseEvent ExterneInfoEnde(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Only rows in the Modified state are written, while unchanged rows are skipped. If an
    ''' exception stops the loop, rows already handled stay written, the success message is not
    ''' shown and save remains enabled.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            For Each dr As DataRow In m_dt.Rows
                If dr.RowState = DataRowState.Modified Then 'Nur bei Änderung

                    Dim terkateg As String = dr.Item("terkategorie")
                    Dim strBeschreibung As String = dr.Item("SaveBeschreibung")

                    ' A DBNull cell becomes Nothing here, which is passed to SaveDates as a
                    ' missing date and to the Termin as an empty string.
                    Dim erinnerung As Date? = Nothing
                    Dim erledigung As Date? = Nothing
                    Dim letzte As Date? = Nothing
                    If Not IsDBNull(dr.Item("erinnerung")) Then
                        erinnerung = dr.Item("erinnerung")
                    End If
                    If Not IsDBNull(dr.Item("naechste")) Then
                        ' The variable erledigung holds the naechste column, which becomes
                        ' ErledigungsDT below.
                        erledigung = dr.Item("naechste")
                    End If
                    If Not IsDBNull(dr.Item("letzte")) Then
                        letzte = dr.Item("letzte")
                    End If

                    ' Dates go to the Termin as 14-digit yyyyMMddHHmmss strings. The reminder date
                    ' is the last constructor argument, and the title is "Erinnerung an " followed
                    ' by SaveBeschreibung.
                    Dim otermin As New Parameters.Termin(String.Empty, "Erinnerung an " & strBeschreibung, "Brandschutz", terkateg, dr.Item("zuid"), dr.Item("zuidtext"), If(erinnerung Is Nothing OrElse Not erinnerung.HasValue, String.Empty, erinnerung.Value.ToString("yyyyMMddHHmmss")))
                    otermin.ErledigungsDT = If(erledigung Is Nothing OrElse Not erledigung.HasValue, String.Empty, erledigung.Value.ToString("yyyyMMddHHmmss"))
                    otermin.Datum1 = If(letzte Is Nothing OrElse Not letzte.HasValue, String.Empty, letzte.Value.ToString("yyyyMMddHHmmss"))
                    ' The appointment event is handled for the current user first, and then the
                    ' same row's dates, interval and unit are stored with the nullable values
                    ' unchanged.
                    FMTerminLayer.HandleTerminEvent(m_ds, otermin, DRARALIOSecurityProvider.CurrentUser.ID)

                    FMTerminLayer.SaveDates(m_ds, "Brandschutz", terkateg, dr.Item("zuid"), dr.Item("zuidtext"), erinnerung, letzte, erledigung, dr.Item("intervall1"), dr.Item("einheit1"), terkateg, strBeschreibung)
                End If
            Next
            MsgBox("Speichern der Daten erfolgreich.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            ' Save is disabled again only after every modified row has been processed.
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucExterneBrandschutz), "Fehler beim Speichern. " & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            ' The print hides the document, reminder, interval and unit columns, so the output
            ' shows group, description and the last and next dates. If Ausdrucken throws, the
            ' catch does not make these columns visible again.
            dgExtern.Columns("colDokumente").Visible = False
            dgExtern.Columns("colErinnerung").Visible = False
            dgExtern.Columns("colAnzahl").Visible = False
            dgExtern.Columns("colCmb").Visible = False
            Dim pdf As New Tabelle_Ausdrucken With {
                .Titel = "Ext. Überprüfungen der Brandschutzeinrichtungen(" & m_liegid & ")",
                .UseLogoRight = True,
                .ShowLogoRight = False
            }
            pdf.Ausdrucken(dgExtern)
            dgExtern.Columns("colDokumente").Visible = True
            dgExtern.Columns("colErinnerung").Visible = True
            dgExtern.Columns("colAnzahl").Visible = True
            dgExtern.Columns("colCmb").Visible = True
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucExterneBrandschutz), "Fehler beim Bericht " & ex.Message, ex)
        End Try
    End Sub

#End Region

End Class
