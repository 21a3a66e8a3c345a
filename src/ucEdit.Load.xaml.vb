' Loads one fire-protection record into an editing control and binds the control to it. The
' constructor stores the data source, identifiers and plug-in manager, hides the editing buttons
' when the security policies deny writing, and then calls LoadDaten. LoadDaten copies stored
' schedule values into the date boxes, adds property and object details to the record row, and
' swaps person numbers for names while keeping the numbers in control Tags. It then binds the
' control to the row and attaches DataChanged, which marks invalid interval values with a column
' error. The person buttons open a modal dialog that receives those Tag numbers.
Imports System.ComponentModel
Imports System.Windows
Imports TORTERIO.BLL

Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl

#Region "Member Declaration"


    ''' <summary>
    ''' Filled by FillDateBoxesList in the constructor before LoadDaten runs. LoadDaten walks this
    ''' list to give each box its record id and stored schedule.
    ''' </summary>
    Dim m_DateBoxes As New List(Of TORTERIO.BLL.ucDateBox)
    Dim m_spanne_dic As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' The order of steps matters. InitializeComponent must run before the date-box list is filled
    ''' and before any button visibility changes. All fields must be set before LoadDaten, because
    ''' it reads m_DataSource, m_AutoID, m_LiegID and m_ObjID. An exception in any step only shows a
    ''' message box, so the control can be left partly loaded.
    ''' </summary>
    Public Sub New(ByVal AutoID As String, ByVal DataSource As TORTERIO.XMLStructure.TORTERIODataSource, ByVal PlugInManager As TORTERIO.PlugInLib.PlugInManager, ByVal Status As String, LiegID As String, ObjID As String)
        Try

            InitializeComponent()
            FillDateBoxesList()
            m_DataSource = DataSource
            m_Status = Status
            m_LiegID = LiegID
            m_ObjID = ObjID
            m_AutoID = AutoID
            m_PluginManager = PlugInManager
            ' The base policy comes from the control's provided name alone. The second policy also
            ' takes the property id, so rights can differ per project.
            Dim basePolicy As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy(Me.ProvidedName)
            Dim LROOESEcPolicy As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedName, LiegID)
            ' Editing buttons are hidden only when the project policy denies writing and the base
            ' policy also denies writing or has a group level above 100. For example, if the
            ' project denies writing but the base policy allows it with group level 50, every
            ' button stays visible. When the buttons are hidden, the close button is relabelled.
            If LROOESEcPolicy.AllowWrite = False Then
                If basePolicy.GroupLevel > 100 OrElse basePolicy.AllowWrite = False Then
                    cmdFinalize.Visibility = Visibility.Hidden
                    cmdSave.Visibility = Visibility.Hidden
                    cmdClose.Content = "Schließen"
                    cmdObjManInt.Visibility = Visibility.Hidden
                    cmdBrandVertret.Visibility = Visibility.Hidden
                    cmdBrandGesondert.Visibility = Visibility.Hidden
                    cmdBrandWart.Visibility = Visibility.Hidden
                    cmdPersErinnerung.Visibility = Visibility.Hidden
                End If
            End If
            ' Must run last because it depends on every field assigned above.
            LoadDaten()
        Catch mer As Exception
            MsgBox("Fehler beim laden." & mer.Message)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            ' Everything below reads Rows(0) of this table. If no record matches m_AutoID, the
            ' first index throws, the catch shows a message, and the control stays unbound.
            Dim brDT As DataTable = m_DataSource.RunQuery("Select * FROM T_Brandschutz WHERE auto_ID='" & m_AutoID & "'")
            Dim termine_command As String = $"select * from t_fm_termine where bereich='Brandschutz' and zuid={m_AutoID.ToString}"
            m_DataSource.RunQuery(termine_command)

            ' For each date box, IdText joins the property id and object id with a dash, e.g. "L1"
            ' and "002" give "L1-002". Bereich, Name, IdNum and this text together locate the
            ' stored schedule.
            For Each dbox As TORTERIO.BLL.ucDateBox In m_DateBoxes
                dbox.IdNum = brDT.Rows(0)("auto_ID")
                dbox.IdText = brDT.Rows(0)("LIEGID") & "-" & brDT.Rows(0)("Objekt_ID")

                Dim _terminlayer_value As TORTERIO.BLL.PM.Parameters.Termin = TORTERIO.BLL.FMTerminLayer.LoadDateValues(m_DataSource, dbox.Bereich, dbox.Name, dbox.IdNum, dbox.IdText)
                ' Boxes without a stored schedule keep their defaults and never get
                ' ValueChangedAktivieren set. Empty date strings leave the matching date
                ' unchanged; non-empty ones are converted with FromX14Date.
                If _terminlayer_value IsNot Nothing Then
                    If _terminlayer_value.Datum1 <> String.Empty Then dbox.LastCheck = TORTERIO.BLL.FMTerminLayer.FromX14Date(_terminlayer_value.Datum1).Value
                    If _terminlayer_value.ErledigungsDT <> String.Empty Then dbox.NextCheck = TORTERIO.BLL.FMTerminLayer.FromX14Date(_terminlayer_value.ErledigungsDT).Value
                    If _terminlayer_value.ErinnerungsDT <> String.Empty Then dbox.DateRemind = TORTERIO.BLL.FMTerminLayer.FromX14Date(_terminlayer_value.ErinnerungsDT).Value
                    dbox.Intervall = _terminlayer_value.Intervall1
                    dbox.InterUnit = _terminlayer_value.Einheit1
                    dbox.ValueChangedAktivieren = True
                End If
            Next

            ' The LEFT JOIN keeps the property row even when it has no objects; the object columns
            ' are then null. The property id is quoted with doubled apostrophes.
            Dim Objekt_info As DataTable = m_DataSource.RunQuery("SELECT l.WIRTSCHAFTSKOERPER,l.STRASSE,l.HAUSNR,l.PLZ,l.ORT,l.OBJEKTTYP, o.BEZ as OBJBEZ, o.OBJID as OBJEKTID FROM T_Liegenschaft l LEFT JOIN T_OBJEKT o ON l.liegid = o.liegid WHERE l.liegid='" & Replace(m_LiegID, "'", "''") & "'")

            If Objekt_info IsNot Nothing AndAlso Objekt_info.Rows.Count > 0 Then
                Dim objektDR As DataRow = Nothing
                ' An empty object id skips all enrichment. "000" takes the first row of all the
                ' property's objects; any other id must match OBJEKTID. Without a match the record
                ' row is left as loaded.
                If Not String.IsNullOrEmpty(m_ObjID) Then
                    Dim rows() As DataRow = If(m_ObjID = "000", Objekt_info.Select(), Objekt_info.Select("OBJEKTID = '" & Replace(m_ObjID, "'", "''") & "'"))
                    If rows.Length > 0 Then
                        objektDR = rows(0)
                    End If
                    If objektDR IsNot Nothing Then
                        ' Adds OBJBEZ to the record table for binding. The address is composed as
                        ' street and house number, a comma, then postcode and town. For "000" the
                        ' object name is replaced by "Alle Objekte".
                        brDT.Columns.Add("OBJBEZ")
                        Dim brDR As DataRow = brDT.Rows(0)
                        brDR("Wirtschaftskoerper") = objektDR("wirtschaftskoerper").ToString
                        brDR("Strasse") = objektDR("strasse").ToString & " " & objektDR("Hausnr").ToString & ", " & objektDR("PLZ").ToString & " " & objektDR("ORT").ToString
                        brDR("OBJEKTTYP") = objektDR("OBJEKTTYP").ToString
                        brDR("OBJBEZ") = If(m_ObjID = "000", "Alle Objekte", objektDR("OBJBEZ").ToString)
                    End If
                End If
            End If

            ' The combo must hold its items before SelectedValue is assigned, otherwise the stored
            ' storage type cannot match an item.
            Call LoadLagerungsCombo()

            Dim DR As DataRow = brDT.Rows(0)
            ' Lagerung setzen
            CbLagerung.SelectedValue = DR("BS_Lagerungsart")
            ' BSB gesondert setzen
            txtBsbGesondert.Tag = DR("BS_BSB_gesondert").ToString
            ' The Tag has to be read before this line, because the column is overwritten with
            ' display names. The Tag keeps the semicolon-separated person numbers that the button
            ' handlers pass on.
            DR("BS_BSB_gesondert") = FMPerson.PNRs2Names(m_DataSource, DR("BS_BSB_gesondert").ToString, ";")
            ' BSW setzen
            txtBsw.Tag = DR("BS_BsWart").ToString
            DR("BS_BsWart") = FMPerson.PNRs2Names(m_DataSource, DR("BS_BsWart").ToString, ";")

            ' personliche erinnerung setzen
            tbPersErinnerung.Tag = DR("persErinnerung").ToString
            DR("PersErinnerung") = FMPerson.PNRs2Names(m_DataSource, DR("persErinnerung").ToString, ";")

            ' Uses the LIEGID and Objekt_ID stored in the record row, not the identifiers passed
            ' to the constructor.
            LoadObjectData(DR("LIEGID").ToString, DR("Objekt_ID").ToString)
            ' Anzahl der Dokumente laden
            loadDokuAnzahl(111, lbDokumente)
            loadDokuAnzahl(122, lbDokumente2)
            loadDokuAnzahl(160, lbDokumenteFluchtweg)
            loadDokuAnzahl(165, lbDokumenteNotbeleuchtung)

            ' property changed null handling
            For Each col As DataColumn In brDT.Columns
                ' handle nulls for boolean columns; nulls will cause .databind to break
                If col.DataType.FullName = GetType(Boolean).FullName Then
                    ' Only row 0 is touched. A null Boolean column becomes False, so binding gets
                    ' a usable value.
                    If IsDBNull(brDT.Rows(0)(col.ColumnName)) Then
                        brDT.Rows(0)(col.ColumnName) = False
                    End If
                End If
            Next

            ' Label captions are taken from the localization resource manager instead of the
            ' markup.
            Dim res = TORTERIO.BLL.Localization.TORTERIOResourceManager.SR
            lbBSBgesAuftrag.Content = res.GetResource(LocalizationlbBSBgesAuftrag)
            lbBrandschutzbeauftragter.Content = res.GetResource(LocalizationlbBrandschutzbeauftragter)
            lbBSBStellvertreter.Content = res.GetResource(LocalizationlbBSBStellvertreter)
            lbBrandschutzwart.Content = res.GetResource(LocalizationlbBrandschutzwart)
            lbBrandOrdnungVorhanden.Content = res.GetResource(LocalizationlbBrandOrdnungVorhanden)
            lbBrandPlanaktStand.Content = res.GetResource(LocalizationlbBrandPlanaktStand)
            lbSchulungPersSicherheit.Content = res.GetResource(LocalizationlbSchulungPersSicherheit)
            lbRaeumungsuebungErforderlich.Content = res.GetResource(LocalizationlbRaeumungsuebungErforderlich)
            lbPersonenErinnerungssystem.Content = res.GetResource(LocalizationlbPersonenErinnerungssystem)
            lbWerAlarmiert.Content = res.GetResource(LocalizationlbWerAlarmiert)

            ' The DataContext and m_row share the same row view. The handler is attached only
            ' after all the row edits above, so loading never triggers validation.
            DataContext = brDT.DefaultView.Item(0)
            Dim bindview As DataRowView = DirectCast(brDT.DefaultView.Item(0), DataRowView)
            m_row = bindview


            AddHandler m_row.PropertyChanged, AddressOf DataChanged

        Catch mer As Exception
            MsgBox("Fehler beim Befüllen der Daten." & mer.Message)
        End Try
    End Sub
#End Region

    Private Sub CreateDocID()

    End Sub

    ''' <summary>
    ''' Builds a four-row table for a Windows Forms combo: ID 1 is the "Bitte wählen" prompt, and
    ''' IDs 2 to 4 are day, week and month. ID is the value member and the text is the display
    ''' member.
    ''' </summary>
    Private Sub FillDtCombos(ByVal cbname As System.Windows.Forms.ComboBox)
        Try
            Dim dt As New DataTable
            Dim dr As DataRow = dt.NewRow
            dt.Columns.Add("ID")
            dt.Columns.Add("Anzeige")
            dr = dt.NewRow
            dr("ID") = 1
            dr("Anzeige") = "Bitte wählen"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("ID") = 2
            dr("Anzeige") = "Tag(e)"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("ID") = 3
            dr("Anzeige") = "Woche(n)"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("ID") = 4
            dr("Anzeige") = "Monat(e)"
            dt.Rows.Add(dr)

            cbname.DataSource = dt
            cbname.ValueMember = "ID"
            cbname.DisplayMember = "Anzeige"
        Catch mer As Exception
            MsgBox("Fehler beim füllen der datumCombos. " & mer.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Offers every distinct non-null storage type already used in any record, except the literal
    ''' 'false'. The display path and value path use the same column, so the stored text selects its
    ''' own item.
    ''' </summary>
    Private Sub LoadLagerungsCombo()
        Try

            Dim query As String = "select distinct(BS_Lagerungsart) as BS_Lagerungsart from T_brandschutz where bs_Lagerungsart is not null  and BS_Lagerungsart <> 'false'"
            CbLagerung.ItemsSource = m_DataSource.RunQuery(query).DefaultView
            CbLagerung.DisplayMemberPath = "BS_Lagerungsart"
            CbLagerung.SelectedValuePath = "BS_Lagerungsart"
        Catch mer As Exception
            MsgBox("Fehler beim befüllen der Lagerungsart. " & mer.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the fire-protection officers and deputies for the object. An empty object id runs
    ''' no query and only clears both Tags, leaving the texts untouched. "000" reads every object of
    ''' the property.
    ''' </summary>
    Private Sub LoadObjectData(ByVal LiegID As String, ByVal OBJId As String)
        Try
            Dim BSBDA As String = ""
            Dim BSBDS As String = ""
            Dim ObjDT As DataTable = Nothing

            If OBJId <> String.Empty Then
                If OBJId = "000" Then
                    ObjDT = m_DataSource.RunQuery("SELECT Brand_beauf,brand_vertret FROM T_Objekt WHERE LIEGID='" & Replace(LiegID, "'", "''") & "'")
                Else
                    ObjDT = m_DataSource.RunQuery("SELECT Brand_beauf,brand_vertret FROM T_Objekt WHERE LIEGID='" & Replace(LiegID, "'", "''") & "' and OBJID='" & Replace(OBJId, "'", "''") & "'")
                End If
            End If
            txtBsBeauftragter.Tag = ""
            txtBsBeauftragterstv.Tag = ""
            ' Each object adds its officer and deputy value followed by ";". For example, two
            ' objects holding "12" and "12;15" give "12;12;15;". Splitting drops the empty pieces,
            ' so only the numbers remain.
            If ObjDT IsNot Nothing AndAlso ObjDT.Rows.Count > 0 Then
                For Each ObjDR As DataRow In ObjDT.Rows
                    BSBDS = BSBDS & ObjDR("BRAND_BEAUF") & ";"
                    BSBDA = BSBDA & ObjDR("BRAND_vertret") & ";"
                Next
                Dim main_persons() As String = BSBDS.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                Dim stv_persons() As String = BSBDA.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                ' Duplicates are removed through a StringDictionary, whose keys ignore case. The
                ' list rebuilt from its Values follows the dictionary's hash order, not the input
                ' order. With the example above, the rebuilt list holds 12 and 15 once each, each
                ' followed by ";".
                Dim old_main_persons As New Collections.Specialized.StringDictionary
                Dim old_Stv_persons As New Collections.Specialized.StringDictionary
                ' sicherstellen, dass es keine doppelten werte im String gibt
                For Each Person As String In main_persons
                    If Not old_main_persons.ContainsKey(Person) Then
                        old_main_persons.Add(Person, Person)
                    End If
                Next
                For Each Person As String In stv_persons
                    If Not old_Stv_persons.ContainsKey(Person) Then
                        old_Stv_persons.Add(Person, Person)
                    End If
                Next
                BSBDS = ""
                BSBDA = ""
                For Each Person As String In old_main_persons.Values
                    BSBDS = BSBDS & Person & ";"
                Next
                For Each Person As String In old_Stv_persons.Values
                    BSBDA = BSBDA & Person & ";"
                Next

                ' The text boxes show names, while the Tags keep the number lists that
                ' cmdBsb_Click and cmdBsbStv_Click hand to the dialog.
                txtBsBeauftragter.Text = FMPerson.PNRs2Names(m_DataSource, BSBDS, ";")
                txtBsBeauftragter.Tag = BSBDS
                txtBsBeauftragterstv.Text = FMPerson.PNRs2Names(m_DataSource, BSBDA, ";")
                txtBsBeauftragterstv.Tag = BSBDA
            End If

        Catch mer As Exception
            MsgBox("Fehler beim Befüllen der Daten(t_objekt). " & mer.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only the listed interval and inspection columns are validated; any other property change is
    ''' ignored. A value is accepted when it is numeric and greater than zero. For example, "3"
    ''' clears the error, while "0", "-1", "abc" or an empty value set "Fehler".
    ''' </summary>
    Private Sub DataChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        Try
            If e.PropertyName = "elAnlagePruefIntervall1" OrElse
                e.PropertyName = "BlitzschutzPruefIntervall1" OrElse
                e.PropertyName = "BrandverhuetungManPruefIntervall1" OrElse
                e.PropertyName = "BrandverhuetungManWarIntervall1" OrElse
                e.PropertyName = "BrandVerhuetungSelbstPruefIntervall1" OrElse
                e.PropertyName = "BrandVerhuetungSelbstWarIntervall1" OrElse
                e.PropertyName = "FeuerloescherIntervall1" OrElse
                e.PropertyName = "BrandVerhuetungLtgPruefIntervall1" OrElse
                e.PropertyName = "BrandVerhuetungLtgWarIntervall1" OrElse
                e.PropertyName = "WandhydrantPruefIntervall1" OrElse
                e.PropertyName = "WandhydrantWarIntervall1" OrElse
                e.PropertyName = "BrandVerhuetungSprinklerPruefIntervall1" OrElse
                e.PropertyName = "BrandVerhuetungSprinklerWarIntervall1" OrElse
                e.PropertyName = "DruckbelueftungPruefIntervall1" OrElse
                e.PropertyName = "DruckbelueftungWarIntervall1" OrElse
                e.PropertyName = "RauchWaermeAnlagePruefIntervall1" OrElse
                e.PropertyName = "RauchWaermeAnlageWarIntervall1" OrElse
                e.PropertyName = "BrandSafe" OrElse
                e.PropertyName = "BrandschutzklappeWar" OrElse
                e.PropertyName = "Wandhydrantpruef4Jahre" OrElse
                e.PropertyName = "BrandVerhuetungLtgPruef4Jahre" OrElse
                e.PropertyName = "BrandVerhuetungLtgPruef2Jahre" OrElse
                e.PropertyName = "BrandVerhuetungLtgPruef5Jahre" OrElse
                e.PropertyName = "Wandhydrantpruef5Jahre" OrElse
                e.PropertyName = "Wandhydrantpruef2Jahre" OrElse
                e.PropertyName = "BrandfallsteuerungPruef" OrElse
                e.PropertyName = "BrandfallsteuerungWar" OrElse
                e.PropertyName = "FestBRSRauchPruef" OrElse
                e.PropertyName = "BrandrauchverduennungPruef" OrElse
                e.PropertyName = "BrandrauchverduennungWar" OrElse
                e.PropertyName = "RauchableitungsanlagePruef" OrElse
                e.PropertyName = "RauchableitungsanlageWar" OrElse
                e.PropertyName = "ObjektfunkanlagePruef" OrElse
                e.PropertyName = "ObjektfunkanlageWar" _
            Then

                ' AndAlso ensures the greater-than comparison only runs on values that passed
                ' IsNumeric. An empty error string clears a column error that was set earlier.
                If IsNumeric(m_row(e.PropertyName).ToString) AndAlso m_row(e.PropertyName) > 0 Then
                    m_row.Row.SetColumnError(e.PropertyName, "")
                Else
                    m_row.Row.SetColumnError(e.PropertyName, "Fehler")
                End If


            End If


        Catch mer As Exception
            MsgBox("Fehler beim DataChanged " & mer.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the person dialog in officer mode with the number list from the Tag. The dialog is
    ''' centred on its parent, shown modally, and disposed once it closes.
    ''' </summary>
    Private Sub cmdBsb_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim frmBSB As New BrsPersonAnzeige(m_DataSource, m_PluginManager, m_AutoID, ModeEnum.Bsb,
                                              txtBsBeauftragter.Tag, m_LiegID, m_ObjID, EnumVonModul.ucEdit) With {
                        .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent,
                        .Icon = BRSMain.DialogIcon
                        }

            frmBSB.ShowDialog()
            frmBSB.Dispose()

        Catch mer As Exception
            MsgBox("Fehler beim öffnen des Fensters. " & mer.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as cmdBsb_Click, but uses deputy mode and the deputy Tag.
    ''' </summary>
    Private Sub cmdBsbStv_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim frmBSB As New BrsPersonAnzeige(m_DataSource, m_PluginManager, m_AutoID, ModeEnum.BsbStv,
                                              txtBsBeauftragterstv.Tag, m_LiegID, m_ObjID, EnumVonModul.ucEdit) With {
                        .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent,
                        .Icon = BRSMain.DialogIcon
                        }

            frmBSB.ShowDialog()
            frmBSB.Dispose()

        Catch mer As Exception
            MsgBox("Fehler beim öffnen des Fensters. " & mer.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same dialog in the separately assigned officer mode. It uses the Tag that LoadDaten filled
    ''' from BS_BSB_gesondert.
    ''' </summary>
    Private Sub cmdBsbGesondert_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim frmBSB As New BrsPersonAnzeige(m_DataSource, m_PluginManager, m_AutoID, ModeEnum.BsbGesondert,
                                              txtBsbGesondert.Tag, m_LiegID, m_ObjID, EnumVonModul.ucEdit) With {
                        .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent,
                        .Icon = BRSMain.DialogIcon
                        }

            frmBSB.ShowDialog()
            frmBSB.Dispose()

        Catch mer As Exception
            MsgBox("Fehler beim öffnen des Fensters. " & mer.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same dialog in warden mode. It uses the Tag that LoadDaten filled from BS_BsWart.
    ''' </summary>
    Private Sub cmdBsWart_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim frmBSB As New BrsPersonAnzeige(m_DataSource, m_PluginManager, m_AutoID, ModeEnum.BsWart,
                                              txtBsw.Tag, m_LiegID, m_ObjID, EnumVonModul.ucEdit) With {
                        .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent,
                        .Icon = BRSMain.DialogIcon
                        }

            frmBSB.ShowDialog()
            frmBSB.Dispose()

        Catch mer As Exception
            MsgBox("Fehler beim öffnen des Fensters. " & mer.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saving is delegated entirely to Speichern.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As RoutedEventArgs)
        Try
            Speichern()
        Catch ex As Exception
        End Try
    End Sub
End Class
