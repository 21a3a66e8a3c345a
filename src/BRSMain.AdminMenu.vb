' Handles the administrative context-menu commands of the BRSMain plug-in control and fills its
' filter controls. One handler imports self-inspection templates from an Excel workbook into
' T_Brandschutzbuch_Eigenkontrolle. Another creates missing fire-protection entries for properties
' and objects, two rebuild process-manager events for self-inspection appointments, and two open
' lookup dialogs for round-defect values. All database work goes through the shared m_datasource,
' and each menu handler catches its own exceptions and reports them through LogHandler.ShowError.
' FillFilterCombos binds the filter combo boxes whose filter chkFilter_CheckedChanged switches on
' and off.
Imports TORTERIO.XMLStructure
Imports DBLayer = TORTERIO.BLL.FMObjektLayer
Imports TORTERIO.Common.Translation
Imports TORTERIO.UI
Imports TORTERIO.Wpf.Common
Imports TORTERIO.BLL.UI
Imports TORTERIO.PlugInLib
Imports TORTERIO.Interface
Imports System.Data.SqlClient
Imports TORTERIO.BLL.PM
Imports TORTERIO.PM.Runtime.ClientInterface

Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

#Region "Member"
#End Region

    ''' <summary>
    ''' Reads a fixed workbook path, and nothing happens, not even a message, when that file is
    ''' absent. Sheets 1 to 6 map to Obergruppe IDs 1 to 6, and each row from row 5 downward in
    ''' columns A to C becomes one template record with RKV_ID "Vorlage". xlApp is declared outside
    ''' the Try so the Catch can quit Excel and the Finally can release the COM object.
    ''' </summary>
    Private Sub cmnuIMSNormImport_Click(sender As System.Object, e As System.EventArgs) Handles cmnuIMSNormImport.Click
        Dim xlApp As Object = Nothing
        Try
            Dim fname As String = "C:\temp\Kontrollpläne.xls"

            If IO.File.Exists(fname) = True Then
                xlApp = CreateObject("Excel.Application")
                xlApp.Visible = True '(false für verstecken der offenen excel app)
                xlApp.Workbooks.Open(fname)

                Dim xlBook = xlApp.Workbooks(1)
                Dim xlSheet = xlApp.Worksheets(1)

                Dim celRng = xlSheet.Range("A1")

                ' erster is the row cursor within the current sheet and is reset to currCel (5)
                ' for each new sheet. The For counter row only caps the total number of iterations
                ' at 3996 across all sheets.
                Dim currCel As Integer = 5
                Dim currOGCell As Integer = 1
                Dim erster As Integer = currCel
                Dim aktObergruppe As Integer = 1
                Dim sortierung As Integer = 10

                Dim eventArray As Array = xlSheet.UsedRange.Value2
                ' Value2 of a multi-cell range is a 1-based two-dimensional array, here 40 rows by
                ' 3 columns. GetUpperBound(0) is therefore 40, and only rows 5 to 40 of a sheet
                ' are ever read.
                eventArray = xlSheet.Range("A1:C40").Value2

                For row As Integer = erster To 4000
                    ' A sheet ends at the first empty cell in column A or after row 40. The cursor
                    ' then goes back to row 5 and the next sheet is selected.
                    If erster > eventArray.GetUpperBound(0) OrElse eventArray(erster, 1) = Nothing Then
                        erster = currCel
                        aktObergruppe = aktObergruppe + 1

                        ' Only worksheets 1 to 6 are imported. The loop stops as soon as the
                        ' next sheet would be the seventh or does not exist.
                        If aktObergruppe = 7 OrElse aktObergruppe > xlApp.Worksheets.Count Then
                            Exit For
                        End If

                        ' The sort order restarts for each sheet and steps by 10, so the rows of
                        ' one sheet get 10, 20, 30 and so on.
                        sortierung = 10

                        xlSheet = xlApp.Worksheets(aktObergruppe)
                        xlSheet.Activate()

                        eventArray = xlSheet.UsedRange.Value2
                        eventArray = xlSheet.Range("A1:C40").Value2
                        ' When row 5 of the new sheet is empty, this iteration inserts nothing.
                        ' The next iteration finds the same empty cell and moves on to the
                        ' following sheet, so empty sheets are skipped.
                        If eventArray(erster, 1) = Nothing Then Continue For

                    End If


                    Dim inhalt As String = eventArray(erster, 1).ToString
                    Dim zielsetzung As String = eventArray(erster, 2).ToString
                    ' Column C is optional and becomes an empty Hinweis when blank; columns A and
                    ' B are read without such a check.
                    Dim hinweis As String = ""
                    If eventArray(erster, 3) = Nothing Then
                        hinweis = ""
                    Else
                        hinweis = eventArray(erster, 3).ToString
                    End If


                    ' A new InsertUpateManager per row collects the column values and writes one
                    ' record. ObergrpID is the sheet index, not a value read from the sheet.
                    Dim SQLUpdateManager As New TORTERIO.BLL.InsertUpateManager(m_datasource, "T_Brandschutzbuch_Eigenkontrolle")
                    SQLUpdateManager.AddDataParameter("RKV_ID", "Vorlage")
                    SQLUpdateManager.AddDataParameter("ObergrpID", aktObergruppe)
                    SQLUpdateManager.AddDataParameter("Inhalt", inhalt)
                    SQLUpdateManager.AddDataParameter("Zielsetzung", zielsetzung)
                    SQLUpdateManager.AddDataParameter("Hinweis", hinweis)
                    SQLUpdateManager.AddDataParameter("sortierung", sortierung)
                    SQLUpdateManager.AddDataParameter("CHUID", DRARALIOSecurityProvider.CurrentUser.ID)
                    SQLUpdateManager.AddDataParameter("CHDAT", Now)
                    SQLUpdateManager.PerformInsert()

                    sortierung = sortierung + 10
                    erster = erster + 1
                Next
                ' Excel is quit here only when the loop completes normally; on an exception the
                ' Catch quits it instead.
                xlApp.quit()

                MsgBox("durch")
            End If

        Catch e1 As System.Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Import der Normen " & e1.Message, e1)
            If xlApp IsNot Nothing Then xlApp.Quit()
        Finally
            If xlApp IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, creates a fire-protection entry for each property/object combination
    ''' that lacks one. DBLayer.GetSQLBrandschutzeintrag builds the statement for each row, and
    ''' m_datasource executes it.
    ''' </summary>
    Private Sub cmnuNichtVorhandeneAnlegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuNichtVorhandeneAnlegen.Click
        Try
            If MsgBox("Wollen Sie die fehlenden Brandschutzeinträge anlegen", MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Dim sql As String


                ' Each Liegenschaft is left-joined to its objects, and a combination is kept when
                ' its "LIEGID-OBJID" key has no T_BRANDSCHUTZ row. A property without objects
                ' appears once with OBJID '000' and the label "Alle Objekte der Liegenschaft", so
                ' property "L1" with no objects is checked as "L1-000".
                sql = ""
                sql &= "select lieg.LIEGID,lieg.Wirtschaftskoerper,lieg.Objekttyp,"
                sql &= vbNewLine
                sql &= "isnull(obj.BEZ,'Alle Objekte der Liegenschaft') as objektbez,"
                sql &= vbNewLine
                sql &= "isnull(obj.OBJID,'000') as OBJID,'Auswahl' as auswahl from T_LIEGENSCHAFT lieg"
                sql &= vbNewLine
                sql &= "left join T_OBJEKT obj on obj.LIEGID = lieg.LIEGID"
                sql &= vbNewLine
                sql &= "where lieg.LIEGID + '-' + isnull(obj.OBJID,'000') not in "
                sql &= vbNewLine
                sql &= "(SELECT T_BRANDSCHUTZ.LIEGID + '-' + T_BRANDSCHUTZ.OBJEKT_ID AS LIGOBJ FROM T_BRANDSCHUTZ) "
                sql &= vbNewLine
                sql &= "order by lieg.LIEGID, obj.OBJID"
                sql &= vbNewLine

                Dim dt As DataTable
                dt = m_datasource.RunQuery(sql)

                For Each row As DataRow In dt.Rows
                    ' Rows whose LIEGID is blank after trimming spaces are skipped.
                    If row("liegid").ToString.Trim(" "c) <> String.Empty Then
                        Dim SqlEinfg As String = DBLayer.GetSQLBrandschutzeintrag(Me.m_datasource, CType(row("liegid"), String), CType(row("objid"), String))
                        m_datasource.ExcecuteNonQuery(SqlEinfg)
                    End If
                Next
                MsgBox("Brandschutzeinträge erfolgreich angelegt", vbInformation)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates reminder processes for Brandschutzbuch appointments in T_FM_TERMINE that have no
    ''' T_PM_EVROOT event yet. Each appointment is joined to its self-inspection record for Jahr and
    ''' Inhalt, and to the upper group for its name. Only categories containing "Eigenkontrolle-",
    ''' with a non-empty zuidtext and a Jahr within the query's year filter, are kept.
    ''' </summary>
    Private Sub cmnProzesseNeuStarten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnProzesseNeuStarten.Click
        Try
            If MsgBox("Es werden alle Prozesse von den Eigenkontrollen angelegt zu denen es einen Eintrag in der Termin gibt aber noch keine Prozess dazu" & vbNewLine & "Wollen Sie das?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                Dim SQL As String = ""
                SQL &= "select ter.*" & vbNewLine
                SQL &= ",eigen.Jahr,eigen.Inhalt,ogrp.Obergruppenname" & vbNewLine
                SQL &= " from T_FM_TERMINE ter" & vbNewLine
                SQL &= "left join T_Brandschutzbuch_Eigenkontrolle eigen on eigen.AutoID = ter.ZuID" & vbNewLine
                SQL &= "left join T_Brandschutzbuch_EigenkontrolleObergruppen ogrp on ogrp.AutoID = eigen.OberGrpID" & vbNewLine
                SQL &= "where ter.Bereich='Brandschutzbuch'" & vbNewLine
                ' An appointment counts as already having a process when an event exists with the
                ' same Bereich, its ZuID as sender ID, and its category as SubBereich.
                SQL &= "and  convert(nvarchar,ter.ZuID) not in (select eventsenderid from T_PM_EVROOT where Bereich='Brandschutzbuch' and      SubBereich = ter.TerKategorie)" & vbNewLine
                SQL &= "and ter.TerKategorie like '%Eigenkontrolle-%' and len(zuidtext) > 0" & vbNewLine
                SQL &= "and jahr is not null" & vbNewLine
                SQL &= "and jahr >=2014" & vbNewLine
                SQL &= "order by ZuID" & vbNewLine

                Dim dt As DataTable
                dt = m_datasource.RunQuery(SQL)
                For Each row As DataRow In dt.Rows
                    Dim monthNumber As String = ""

                    ' The month comes from the German month name inside the category text. The
                    ' first name found wins, and "Jänner" is the spelling matched for January.
                    If row("terkategorie").ToString.Contains("Jänner") Then
                        monthNumber = "01"
                    ElseIf row("terkategorie").ToString.Contains("Februar") Then
                        monthNumber = "02"
                    ElseIf row("terkategorie").ToString.Contains("März") Then
                        monthNumber = "03"
                    ElseIf row("terkategorie").ToString.Contains("April") Then
                        monthNumber = "04"
                    ElseIf row("terkategorie").ToString.Contains("Mai") Then
                        monthNumber = "05"
                    ElseIf row("terkategorie").ToString.Contains("Juni") Then
                        monthNumber = "06"
                    ElseIf row("terkategorie").ToString.Contains("Juli") Then
                        monthNumber = "07"
                    ElseIf row("terkategorie").ToString.Contains("August") Then
                        monthNumber = "08"
                    ElseIf row("terkategorie").ToString.Contains("September") Then
                        monthNumber = "09"
                    ElseIf row("terkategorie").ToString.Contains("Oktober") Then
                        monthNumber = "10"
                    ElseIf row("terkategorie").ToString.Contains("November") Then
                        monthNumber = "11"
                    ElseIf row("terkategorie").ToString.Contains("Dezember") Then
                        monthNumber = "12"
                    End If
                    If monthNumber = "" Then Continue For

                    ' The reminder date is built as year, two-digit month, day "01", then
                    ' "000000". For example, Jahr 2015 in a March category gives
                    ' "20150301000000". Rows whose category names no month are skipped.
                    Dim term As New TORTERIO.BLL.PM.Parameters.Termin(String.Empty, PMBereich, ProvidedNameBrandschutzbuch, CType(row("terkategorie"), String), CType(row("zuid"), Integer), CType(row("zuidtext"), String), row("jahr").ToString & monthNumber & "01000000")
                    term.Beschreibung = "Erinnerung an " & row("inhalt").ToString
                    term.Tag = "Brandschutzeigenkontrolle - " & row("Obergruppenname").ToString
                    ' The event is created with Bereich, SubBereich and ZuID taken from the Termin
                    ' just built, plus the current user's ID.
                    TORTERIO.PM.Runtime.ClientInterface.PMClient.CreateEventAbortExsisting(m_datasource, term.Bereich, term.SubBereich, term.ZuID, term, DRARALIOSecurityProvider.CurrentUser.ID)
                Next
                MsgBox("Fertig", MsgBoxStyle.Information, "Brandschutzprozesse angelegt")
            End If
        Catch e1 As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler beim Starten der Prozesse " & vbNewLine & e1.Message, e1)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a modal lookup editor for the "Art" key of "Rundgangmangel". The form is disposed
    ''' explicitly because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub cmnuRundgangmangelArt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRundgangmangelArt.Click
        Try
            Dim formLookup As Form = New TORTERIO.BLL.FLookup(m_datasource, ProvidedName, "Rundgangmangel", "Art", DRARALIOSecurityProvider.CurrentUser.ID, "value_str")
            formLookup.StartPosition = FormStartPosition.CenterParent
            formLookup.Icon = DialogIcon
            formLookup.ShowDialog()
            formLookup.Dispose()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup dialog as the Art handler, for the "Klassifizierung" key.
    ''' </summary>
    Private Sub cmnuKlassifizierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuKlassifizierung.Click
        Try
            Dim formLookup As Form = New TORTERIO.BLL.FLookup(m_datasource, ProvidedName, "Rundgangmangel", "Klassifizierung", DRARALIOSecurityProvider.CurrentUser.ID, "value_str")
            formLookup.StartPosition = FormStartPosition.CenterParent
            formLookup.Icon = DialogIcon
            formLookup.ShowDialog()
            formLookup.Dispose()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds Brandschutzbuch self-inspection events with StatusNum 300 whose stored reminder
    ''' date falls in the year fixed by the query and is only 13 characters long. The Termin fields
    ''' are read from the Params XML with value() calls, and the date is padded to 14 characters. A
    ''' new event and the matching appointment date are then written for each row.
    ''' </summary>
    Private Sub BrandschutzbuchProzesseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrandschutzbuchProzesseToolStripMenuItem.Click
        Try
            If MsgBox("Wollen Sie die Prozesse neu anlegen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim SQL As String = ""
                SQL &= "select "
                SQL &= vbNewLine
                SQL &= "params.value('(/Termin/ZUIDText)[1]','nvarchar(max)') as zuidtext, "
                SQL &= vbNewLine
                SQL &= "params.value('(/Termin/SubBereich)[1]','nvarchar(max)') as subbereich,"
                SQL &= vbNewLine
                SQL &= "params.value('(/Termin/ErinnerungsDT)[1]','nvarchar(max)') as erinnerungsdt,"
                SQL &= vbNewLine
                SQL &= "params.value('(/Termin/Beschreibung)[1]','nvarchar(max)') as Beschreibung,"
                SQL &= vbNewLine
                SQL &= "params.value('(/Termin/Tag)[1]','nvarchar(max)') as tag,"
                SQL &= vbNewLine
                SQL &= "params.value('(/Termin/ZuID)[1]','nvarchar(max)') as zuid,"
                SQL &= vbNewLine
                SQL &= "params.value('(/Termin/ZUIDText)[1]','nvarchar(max)') as zuidtext"
                SQL &= vbNewLine
                SQL &= "from T_PM_EVROOT"
                SQL &= vbNewLine
                SQL &= "where bereich = 'Brandschutzbuch'"
                SQL &= vbNewLine
                SQL &= "and convert(nvarchar(max),Params) like '%Eigenkontrolle-%'"
                SQL &= vbNewLine
                SQL &= "and StatusNum = 300"
                SQL &= vbNewLine
                SQL &= "and left(params.value('(/Termin/ErinnerungsDT)[1]','nvarchar(max)'),4) ='2013'"
                SQL &= vbNewLine
                SQL &= "and len(params.value('(/Termin/ErinnerungsDT)[1]','nvarchar(max)')) = 13"
                SQL &= vbNewLine

                Dim dt As DataTable
                dt = m_datasource.RunQuery(SQL)
                For Each row As DataRow In dt.Rows
                    Dim neuerTermin As String = ""

                    ' The 13-character form has a one-digit month, so a "0" is inserted after the
                    ' four-digit year, turning "YYYY301000000" into "YYYY0301000000". Substring(4,
                    ' 9) takes exactly the remaining nine characters, which the length filter
                    ' guarantees.
                    neuerTermin = row("erinnerungsdt").ToString.Substring(0, 4) & "0" & row("erinnerungsdt").ToString.Substring(4, 9)

                    ' Categories spelled "Jännder" are rewritten to "Jänner", so the new event and
                    ' the saved dates both use the rewritten SubBereich.
                    Dim subbereichneu As String = row("subbereich").ToString.Replace("Jännder", "Jänner")
                    Dim terminneu As New TORTERIO.BLL.PM.Parameters.Termin(String.Empty, PMBereich, ProvidedNameBrandschutzbuch, subbereichneu, CType(row("zuid"), Integer), CType(row("zuidtext"), String), neuerTermin)
                    terminneu.Beschreibung = CType(row("beschreibung"), String)
                    terminneu.Tag = CType(row("tag"), String)
                    TORTERIO.PM.Runtime.ClientInterface.PMClient.CreateEvent(m_datasource, terminneu.Bereich, terminneu.SubBereich, terminneu.ZuID, terminneu, DRARALIOSecurityProvider.CurrentUser.ID)
                    ' The padded string is converted to a DateTime for SaveDates. SaveDates also
                    ' receives the description with the "Erinnerung an " prefix removed, which is
                    ' the text cmnProzesseNeuStarten_Click prepends.
                    Dim newDate As DateTime = TORTERIO.BLL.FMCommon.FromX14Date(neuerTermin)
                    TORTERIO.BLL.FMTerminLayer.SaveDates(m_datasource, ProvidedNameBrandschutzbuch, subbereichneu, CType(row("zuid"), Integer), CType(row("zuidtext"), String), newDate, ProvidedNameBrandschutzbuch, row("beschreibung").ToString.Replace("Erinnerung an ", ""))
                Next

                MsgBox("durch")
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(BRSMain), "Fehler " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False and shows a warning naming tbFeld when el is Nothing, blank, or contains an
    ''' apostrophe or "#"; otherwise returns True. Or evaluates both sides, but Trim returns an
    ''' empty string for Nothing, so a null value reaches the first branch without an exception.
    ''' </summary>
    Public Shared Function TextboxEintrag(ByVal el As String, ByVal tbFeld As String) As Boolean
        If el Is Nothing Or Trim(el) = String.Empty Then
            MsgBox(tbFeld & " muss ausgefüllt werden!", vbExclamation)
            Return False
        ElseIf el.Contains("'") Or el.Contains("#") Then
            MsgBox(tbFeld & " darf keine Sonderzeichen beinhalten!", vbExclamation)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checking the box applies the filter through the refresh button handler and colours the box
    ''' khaki. Unchecking reloads the list through FillBrandList(True), resets the colour and hides
    ''' the filter status.
    ''' </summary>
    Private Sub chkFilter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFilter.CheckedChanged
        If chkFilter.Checked Then
            cmdRefreshFilter_Click(Me, New EventArgs)
            chkFilter.BackColor = Color.Khaki
            ShowFilterStatus()
        Else
            FillBrandList(True)
            chkFilter.BackColor = Color.Transparent
            HideFilterStatus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the filter combo boxes so that each list offers a leading "*" entry.
    ''' </summary>
    Private Sub FillFilterCombos()

        Try
            m_datasource.OpenConnection()
            Dim dt As DataTable
            Dim sql As String = String.Empty
            Dim combo As ComboBox = Nothing

            ' Six passes pair a query stored in the project resources with the combo box it feeds.
            For i As Integer = 0 To 5
                Select Case i
                    Case 0
                        sql = My.Resources.sqlLiegLiegID
                        combo = Me.cmbLiegID
                    Case 1
                        sql = My.Resources.sqlLiegWEinheit
                        combo = Me.cmbWEinheit
                    Case 2
                        sql = My.Resources.sqlLiegEigentum
                        combo = Me.cmbEig
                    Case 3
                        sql = My.Resources.sqlLiegAdresse
                        combo = Me.cmbAdresse
                    Case 4
                        sql = My.Resources.sqlLiegObjTyp
                        combo = Me.cmbObjTyp
                    Case 5
                        sql = My.Resources.sqlObjID
                        combo = Me.cmbObjID
                End Select
                dt = m_datasource.RunQuery(sql)
                ' The first column is renamed MyCol so every combo can use the same ValueMember.
                ' An empty result is replaced by a single empty MyCol column so that the "*" row
                ' can still be inserted.
                If dt.Rows.Count > 0 Then
                    dt.Columns(0).DataType = GetType(String)
                Else
                    dt.Columns.Clear()
                    dt.Columns.Add("MyCol", GetType(String))
                End If

                dt.Columns(0).ColumnName = "MyCol"
                dt.Rows.InsertAt(dt.NewRow, 0)
                dt.Rows(0).Item(0) = "*"
                combo.ValueMember = "MyCol"
                combo.DataSource = dt
            Next

            cmbFilMangel.Items.Add("*")
            cmbFilMangel.Items.Add("Ja")
            cmbFilMangel.Items.Add("Nein")
            cmbFilMangel.SelectedText = "*"

            ' The object description combo starts with only the "*" row.
            dt = New DataTable
            dt.Columns.Add("OBJBez", GetType(String))
            dt.Rows.InsertAt(dt.NewRow, 0)
            dt.Rows(0).Item(0) = "*"
            cmbObjBez.ValueMember = "OBJBez"
            cmbObjBez.DataSource = dt
            ' The connection is closed before the officer lists are loaded; those FMObjektLayer
            ' calls receive m_datasource themselves.
            m_datasource.CloseConnection()

            'BSB und Stv
            cbBsb.ValueMember = "pnr"
            cbBsb.DisplayMember = "ident"
            ' Both officer combos bind pnr as the value and ident as the display text.
            ' InsertLeerzeileToDatatable adds a "*" entry using those two columns.
            Dim dtBSB As DataTable = TORTERIO.BLL.FMObjektLayer.GetBrandschutzbeauftragteMitStv(m_datasource, False)
            TORTERIO.BLL.FMCommon.InsertLeerzeileToDatatable(dtBSB, "pnr", "ident", "*")
            Me.cbBsb.DataSource = dtBSB


            cbBSBStv.ValueMember = "pnr"
            cbBSBStv.DisplayMember = "ident"
            Dim dtBSBStv As DataTable = TORTERIO.BLL.FMObjektLayer.GetBrandschutzbeauftragteStv(m_datasource)
            TORTERIO.BLL.FMCommon.InsertLeerzeileToDatatable(dtBSBStv, "pnr", "ident", "*")
            Me.cbBSBStv.DataSource = dtBSBStv
        Catch ex As Exception
            ' On failure the connection is closed if the data source exists, and combos filled
            ' before the error keep their data.
            If Not IsNothing(m_datasource) Then m_datasource.CloseConnection()
            MsgBox("Fehler beim Laden der Filterparameter!", MsgBoxStyle.Critical)

        End Try

    End Sub


End Class
