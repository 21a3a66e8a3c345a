' Lets a user acknowledge quarterly self-checks for one RKVID and year, list the existing
' acknowledgements, edit their remark and delete them. On load, LoadStruktur builds the grid
' columns and LoadDaten fetches the rows into m_dt, binds them and calls LoadQuartal, which offers
' only quarters not yet present. Acknowledging inserts a row, aborts the matching PMClient event,
' opens a confirmation report and reloads. Deleting passes the same "RKVID;year;quarter" key to
' PMClient. m_dt is shared by the grid, the quarter filter and Speichern, so it is reloaded after
' every insert or delete.
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.DAL
Imports TORTERIO.PlugInLib
Imports TORTERIO.PM.Runtime.ClientInterface
Imports TORTERIO.BLL.PM.Parameters
Imports Microsoft.Reporting.WinForms

Public Class FVorgesetzter
    Private m_ds As TORTERIODataSource
    Private m_jahr As String = ""
    Private m_rkvid As String = ""
    Private m_objid As String = ""
    Private m_liegid As String = ""
    ''' <summary>
    ''' Rows of the current year's acknowledgements, bound to the grid and replaced on every
    ''' LoadDaten call.
    ''' </summary>
    Private m_dt As DataTable
    Private m_secPol As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Period texts for each quarter, built in the constructor and picked by the combo text for the
    ''' report parameter QuartalZeitraum.
    ''' </summary>
    Private ZeitRaumQuartal1 As String = ""
    Private ZeitRaumQuartal2 As String = ""
    Private ZeitRaumQuartal3 As String = ""
    Private ZeitRaumQuartal4 As String = ""

    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="RKVID"></param>
    ''' <param name="Jahr"></param>
    ''' <param name="OBJID"></param>
    ''' <remarks></remarks>

    Public Sub New(ByVal ds As TORTERIODataSource, ByVal RKVID As String, ByVal Jahr As String, _
                   ByVal OBJID As String)
        InitializeComponent()
        ' LoadStruktur uses the GroupLevel of this policy to decide whether the delete column is
        ' added.
        m_secPol = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        m_ds = ds
        ' Columns are added by hand in LoadStruktur, so automatic generation is off to stop
        ' binding m_dt from adding a column for every field.
        dgStammdaten.AutoGenerateColumns = False
        m_rkvid = RKVID
        ' The first six characters of RKVID become the @LiegID report parameter; an RKVID shorter
        ' than six characters makes Substring throw here in the constructor.
        m_liegid = RKVID.Substring(0, 6)

        m_objid = OBJID

        m_jahr = Jahr
        ' Each period joins fixed day.month quarter limits with the year string, so quarter 1
        ' reads "01.01.<Jahr> bis 31.03.<Jahr>".
        ZeitRaumQuartal1 = "01.01." & m_jahr & " bis 31.03." & m_jahr
        ZeitRaumQuartal2 = "01.04." & m_jahr & " bis 30.06." & m_jahr
        ZeitRaumQuartal3 = "01.07." & m_jahr & " bis 30.09." & m_jahr
        ZeitRaumQuartal4 = "01.10." & m_jahr & " bis 31.12." & m_jahr
        lbUeberschrift.Text = "Eigenkontrollen quittieren für das Jahr: " & Jahr
        cmdPrint.Visible = False
    End Sub

    ''' <summary>
    ''' LOad-Event der Form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FVorgesetzter_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Structure is built before data so the named columns exist when m_dt is bound; each call
        ' has its own handler, so a failing LoadStruktur still lets LoadDaten run.
        Try
            LoadStruktur()
            LoadDaten()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FVorgesetzter), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Beteliit das Quartal
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadQuartal()
        Try
            Dim aktDate As DateTime = Now
            Dim aktQuartal As Integer = CInt((aktDate.Month + 2) / 3)
            Dim freieQuartale As New List(Of String)
            'add guartals
            For Each row As DataRow In m_dt.Rows
                ' Collects the quartal value of every loaded row, that is, the quarters already
                ' acknowledged.
                freieQuartale.Add(row.Item("quartal"))
            Next
            ' Counts rows, not distinct quarters: with four loaded rows the acknowledge button is
            ' disabled.
            If freieQuartale.Count = 4 Then
                cmdQuittieren.Enabled = False
            Else
                cmdQuittieren.Enabled = True
            End If
            Dim dtQuartal As New DataTable
            dtQuartal.Columns.Add("id")
            dtQuartal.Columns.Add("Quartal")
            ' A quarter is offered only if no row holds exactly that text. For example, with rows
            ' "Quartal 1" and "Quartal 3" the combo offers quarters 2 and 4, with ids "2" and "4".
            If Not freieQuartale.Contains("Quartal 1") Then
                Dim dr As DataRow = dtQuartal.NewRow
                dr.Item("id") = "1"
                dr.Item("Quartal") = "Quartal 1"
                dtQuartal.Rows.Add(dr)
            End If
            If Not freieQuartale.Contains("Quartal 2") Then
                Dim dr As DataRow = dtQuartal.NewRow
                dr.Item("id") = "2"
                dr.Item("Quartal") = "Quartal 2"
                dtQuartal.Rows.Add(dr)
            End If
            If Not freieQuartale.Contains("Quartal 3") Then
                Dim dr As DataRow = dtQuartal.NewRow
                dr.Item("id") = "3"
                dr.Item("Quartal") = "Quartal 3"
                dtQuartal.Rows.Add(dr)
            End If
            If Not freieQuartale.Contains("Quartal 4") Then
                Dim dr As DataRow = dtQuartal.NewRow
                dr.Item("id") = "4"
                dr.Item("Quartal") = "Quartal 4"
                dtQuartal.Rows.Add(dr)
            End If
            ' Text yields "Quartal n", which is stored on insert, and SelectedValue yields the id
            ' "n", which goes into the event key; with all four present the table and the combo
            ' are empty.
            cmbQuartal.DisplayMember = "Quartal"
            cmbQuartal.ValueMember = "id"
            cmbQuartal.DataSource = dtQuartal
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FVorgesetzter), "Fehler beim Befüllen der Quartale " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lädt die Formularstruktur
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadStruktur()
        Try
            ' Columns bind by property name to the fields quartal, name and Anmerkung of the rows
            ' returned by LoadDaten.
            FMCommon.AddTextboxColumnToDG(dgStammdaten, "colQuartal", "Quartal", "quartal", 10, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgStammdaten, "colIdent", "Quittiert durch", "name", 10, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgStammdaten, "colAnmerkung", "Anmerkung", "Anmerkung", 200, 100, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' The delete column is added only for a GroupLevel of 100 or less; the click handler
            ' reacts only to a column named colDelete.
            If m_secPol.GroupLevel <= 100 Then
                FMCommon.AddDeleteColumnToDG(dgStammdaten)
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FVorgesetzter), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lädt die Daten
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDaten()

        Try
            ' Fetches afresh on every call, so unsaved remark edits in the previous table are
            ' dropped.
            m_dt = Dblayer.GetBSBVorgesetzer(m_ds, m_rkvid, m_jahr, EnumVorgesetzterUnterscheidung.Eigenkontrolle)
            dgStammdaten.DataSource = m_dt
            ' Must run after m_dt is assigned, because LoadQuartal reads its rows.
            LoadQuartal()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FVorgesetzter), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Event des DG
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgStammdaten_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgStammdaten.CellContentClick
        Try
            ' Header clicks have a row index of -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso dgStammdaten.Columns(e.ColumnIndex).Name = "colDelete" Then
                Dim rv As DataRowView = dgStammdaten.Rows(e.RowIndex).DataBoundItem
                If MsgBox("Wollen Sie die Quittierung wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    If Dblayer.DeleteVorgesetzterByAutoid(m_ds, rv.Item("autoid")) = True Then
                        Dim par As New BrandschutzbuchQuartal
                        par.Jahr = m_jahr
                        ' The quarter number is the second word of the stored text, so "Quartal 3"
                        ' gives "3", matching the combo id used when acknowledging.
                        Dim q As String() = rv.Item("quartal").ToString.Split(" ")
                        par.Quartal = q(1)
                        par.ZUIDText = m_rkvid
                        ' Uses the same "RKVID;Jahr;Quartal" key that cmdQuittieren_Click passes
                        ' to AbortEvent, so both calls address the same event.
                        PMClient.CreateEventAbortExsisting(m_ds, "Brandschutzbuch", "VorgesetzterQuartal", m_rkvid & ";" & m_jahr & ";" & par.Quartal, par, DRARALIOSecurityProvider.CurrentUser.ID)
                        MsgBox("Löschen erfolgreich", MsgBoxStyle.Information)
                        ' Reloading makes the deleted quarter selectable again.
                        LoadDaten()
                    End If
                End If
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FVorgesetzter), "Fehler" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Event des DG
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgStammdaten_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgStammdaten.CellValueChanged
        ' Any cell edit enables saving; Speichern disables the button again after a successful
        ' run.
        cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Speichert die Daten
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub Speichern()
        Try
            For Each row As DataRow In m_dt.Rows
                ' Only Modified rows are written, since inserts and deletes go through their own
                ' buttons.
                If row.RowState = DataRowState.Modified Then
                    Dblayer.UpdateBSBVorgesetzterAnmerkung(m_ds, row)

                End If
            Next
            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
            cmdSave.Enabled = False
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FVorgesetzter), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Event der Schließen-Schaltfläche
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Event der Speichern-Schaltfläche
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    ''' <summary>
    ''' Event um einen neuen Vorgesetzten quittieren zu können
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdQuittieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuittieren.Click


        Try
            ' The combo's display text "Quartal n" is stored, the same form LoadQuartal compares
            ' against.
            If Dblayer.InsertVorgesetzterQuartalseintrag(m_ds, cmbQuartal.Text, m_rkvid, m_jahr, EnumVorgesetzterUnterscheidung.Eigenkontrolle) = True Then

                ' The key is built from the id, so quarter 3 gives "<RKVID>;<Jahr>;3".
                PMClient.AbortEvent(m_ds, "Brandschutzbuch", "VorgesetzterQuartal", m_rkvid & ";" & m_jahr & ";" & cmbQuartal.SelectedValue)
                MsgBox("Quittierung erfolgreich", MsgBoxStyle.Information)
                Dim myXML() = {"000000-000-000"}
                Dim myReportPath As String = PlugInManager.ReportsPath
                Dim myRpt As New DRARALIO.FReports(myReportPath, "BRANDDirekt", myXML, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, DRARALIO.ReportWindowStyle.Normal, DRARALIO.EnumReportAusgabe.Preview)
                Dim ZeitRaum As String = ""
                ' The comparison is case-insensitive; if no case matches, ZeitRaum stays empty.
                Select Case cmbQuartal.Text.ToString.ToLower
                    Case "quartal 1"
                        ZeitRaum = ZeitRaumQuartal1
                    Case "quartal 2"
                        ZeitRaum = ZeitRaumQuartal2
                    Case "quartal 3"
                        ZeitRaum = ZeitRaumQuartal3
                    Case "quartal 4"
                        ZeitRaum = ZeitRaumQuartal4
                End Select
                myRpt.SQLParameters.Add("@PNRUser", DRARALIOSecurityProvider.CurrentUser.PNR)
                ' LiegID and ObjektID are passed wrapped in single quotes, while PNRUser is passed
                ' as is.
                myRpt.SQLParameters.Add("@LiegID", "'" & m_liegid & "'")
                myRpt.SQLParameters.Add("@ObjektID", "'" & m_objid & "'")
                myRpt.ReportParameters.Add(New ReportParameter("QuartalZeitraum", ZeitRaum))
                ' The report is fixed and its selection locked before the window is shown and the
                ' report is run.
                myRpt.SelectedReport = "Brandschutzbuch_Quartalsbestätigung"
                myRpt.SelectReportEnabled = False
                myRpt.Show()
                myRpt.RunReport()
                ' Reloading shows the new row and removes its quarter from the combo.
                LoadDaten()
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FVorgesetzter), "Fehler beim Quittieren " & ex.Message, ex)
        End Try
    End Sub
End Class
