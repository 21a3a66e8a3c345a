' Shows and edits the fire-protection record of one property or object, next to an embedded
' CefSharp browser that displays a linked document. Responsible persons are kept as
' semicolon-separated person numbers in each text box's Tag, and the resolved names are shown as
' its Text. The constructor must run LoadDaten, LoadStruktur, LoaddatenDT and LoadBerechtigung in
' that order before it sets the browser address. Person pickers and text changes only prepare
' values, and cmdSave writes them to T_BRANDSCHUTZ and T_OBJEKT. Edits to fire sections in the
' grid go to the database at once and the grid is then rebound, while the host is told to close
' the control through BrowserEnde.
Imports TORTERIO
Imports TORTERIO.BLL.Localization
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Documents

Public Class ucBrowser

    ''' <summary>
    ''' Raised only by cmdClose, so the host decides what closing means; the control never removes
    ''' itself.
    ''' </summary>
    Public Event BrowserEnde(ByVal sender As Object, ByVal e As EventArgs)

    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    Private m_BrandID As Integer
    ''' <summary>
    ''' Also used by the save statements, which cut it to its first six characters.
    ''' </summary>
    Private m_LiegID As String
    Private m_ObjID As String
    ''' <summary>
    ''' Key of the fire sections, set in the constructor to either LiegID alone or LiegID and ObjID
    ''' joined by a hyphen.
    ''' </summary>
    Private m_RKVID As String
    Private m_PluginManager As TORTERIO.PlugInLib.PlugInManager
    ''' <summary>
    ''' auto_id of the T_Brandschutz row found by LoadDaten, and the key for cmdSave and the
    ''' training dialogs; it stays 0 when no row matches.
    ''' </summary>
    Private m_BrandAutoid As Integer = 0

    Private m_secPolicy As DRARALIOSecurityPolicy
    Private m_BrandschutzbuchObjektabhaengig As Boolean = False
    Private m_Browser As CefSharpBrowserControls.CefSharpBrowserWinForms

    ' HintergrundDS
    Private m_dtAbschnitt As DataTable

    ''' <summary>
    ''' Resource keys that LoadDaten uses to localize the eight labels.
    ''' </summary>
    Public Const LocalizationlbBSBgesAuftrag As String = "Brandschutz.ucEdit.LabelText$lbBSBgesAuftrag"
    Public Const LocalizationlbBrandschutzbeauftragter As String = "Brandschutz.ucEdit.LabelText$lbBrandschutzbeauftragter"
    Public Const LocalizationlbBSBStellvertreter As String = "Brandschutz.ucEdit.LabelText$lbBSBStellvertreter"
    Public Const LocalizationlbBrandschutzwart As String = "Brandschutz.ucEdit.LabelText$lbBrandschutzwart"
    Public Const LocalizationlbBrandOrdnungVorhanden As String = "Brandschutz.ucEdit.LabelText$lbBrandOrdnungVorhanden"
    Public Const LocalizationlbBrandPlanaktStand As String = "Brandschutz.ucEdit.LabelText$lbBrandPlanaktStand"
    Public Const LocalizationlbSchulungPersSicherheit As String = "Brandschutz.ucEdit.LabelText$lbSchulungPersSicherheit"
    Public Const LocalizationlbPersonenErinnerungssystem As String = "Brandschutz.ucEdit.LabelText$lbPersonenErinnerungssystem"

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal BrandID As Integer, LiegID As String, ObjID As String, PluginManager As TORTERIO.PlugInLib.PlugInManager, ByVal DocID As String)

        ' wird benötigt
        InitializeComponent()

        ' GroupLevel drives LoadBerechtigung and AllowWrite drives tb_TextChanged.
        m_secPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        m_ds = ds
        m_BrandID = BrandID
        m_LiegID = LiegID
        m_ObjID = ObjID
        m_BrandschutzbuchObjektabhaengig = TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Brandschutzmanagement.BrandschutzbuchObjektabhaengig", False)
        ' Example: LiegID "123456" and ObjID "001" give "123456-001" when the setting is on and
        ' "123456" when it is off, so sections are then shared by every object of the property.
        If m_BrandschutzbuchObjektabhaengig Then
            m_RKVID = LiegID & "-" & ObjID
        Else
            m_RKVID = LiegID
        End If
        m_PluginManager = PluginManager
        ' LoadStruktur adds the columns by hand, so automatic generation is off and only those
        ' columns appear.
        dgAbschnitte.AutoGenerateColumns = False

        LoadDaten()

        LoadStruktur()
        LoaddatenDT()
        ' Must follow LoadStruktur, because it looks up colDelete and colPNR, which exist only
        ' after that call; otherwise the lookup fails and only the error message appears.
        LoadBerechtigung()

        'Change for internal browser
        m_Browser = New CefSharpBrowserControls.CefSharpBrowserWinForms()
        ' LoaddatenDT has already set the splitter position for this panel.
        SplitContainer1.Panel2.Controls.Add(m_Browser)
        ' The URL comes from one of two places: the document tables keyed by DocID when this
        ' setting is on, and otherwise the link stored for m_BrandID.
        If TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Brandschutzmanagement.BSB.ShowDocumentsBrowser", False) Then
            ' Builds a file path of the form path\label.ext; the left join leaves dbdocid null
            ' unless T_DOC_BIN holds content for the document.
            Dim sql = "select path + '\' + label + '.' + ext as link ,bin.DocId as dbdocid " & vbCrLf
            sql = sql & "from t_doc_ext ext" & vbCrLf
            sql = sql & "inner join ixdoc doc on doc.id = ext.DocID" & vbCrLf
            sql = sql & "left join T_DOC_BIN bin on bin.docid = ext.docid" & vbCrLf
            ' Val and CLng turn DocID into a number, for example "12abc" becomes 12 and "abc"
            ' becomes 0.
            sql = sql & "where ext.docid=" & CLng(Val(DocID)) & vbCrLf

            Dim dt As DataTable = ds.RunQuery(sql)
            ' When binary content exists, the path is replaced by the value DocumentHelper returns
            ' for this document.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("dbdocid")) Then
                Dim link As String
                link = DocumentHelper.GetImageFromDatabaseDocument(m_ds, CInt(Val(DocID)), "Pfad")
                dt.Rows(0)("link") = link
            End If

            ' With no matching row the Address is never set and the browser stays empty.
            If dt.Rows.Count > 0 Then
                Dim sLink As String = dt.Rows(0)("link")
                m_Browser.Address = sLink
            End If
        Else
            Dim dtLink As DataTable = Dblayer.GetLinkByBrandID(m_ds, m_BrandID)
            If dtLink.Rows.Count > 0 Then
                Dim sLink As String = dtLink.Rows(0)("link")
                m_Browser.Address = sLink
            End If
        End If
    End Sub

    Private Sub LoadDaten()
        Try
            lbUeberschrift.Text = ucBrandschutzbuch.Ueberschrifttext
            Dim sql As String
            ' Matches on both keys, and only the first returned row is used.
            sql = "SELECT * FROM T_Brandschutz WHERE liegid='" & SqlText(m_LiegID) & "' and objekt_id='" & SqlText(m_ObjID) & "'"
            Dim dt As DataTable = m_ds.RunQuery(sql)

            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                ' Kept so that cmdSave updates exactly this row.
                m_BrandAutoid = CInt(dr("auto_id"))

                ' The commissioner and deputy come from T_Objekt, not from T_Brandschutz.
                LoadObjectData(dr("liegid").ToString, dr("objekt_id").ToString)
                ' Tag holds the raw person numbers that cmdSave writes back, while Text is for
                ' display only.
                tbBSBAuftrag.Tag = dr("BS_BSB_gesondert").ToString
                tbBSBWart.Tag = dr("BS_BsWart").ToString
                tbPersErinnerung.Tag = dr("persErinnerung").ToString

                tbBSBAuftrag.Text = FMPerson.PNRs2Names(m_ds, dr("BS_BSB_gesondert").ToString, ";")
                tbBSBWart.Text = FMPerson.PNRs2Names(m_ds, dr("BS_BsWart").ToString, ";")
                tbPersErinnerung.Text = FMPerson.PNRs2Names(m_ds, dr("persErinnerung").ToString, ";")

                ' The database values are converted implicitly to Boolean, so a null in these
                ' columns ends in the Catch below.
                chkOrdnung.Checked = dr("BS_Ordnung")
                chkPlan.Checked = dr("BS_Plan_aktuell")
                chkPersonal.Checked = dr("BS_Schulung")
            End If

            ' Outside the If, so labels are localized even when no record exists.
            With TORTERIOResourceManager.SR
                lbBSBgesAuftrag.Text = .GetResource(LocalizationlbBSBgesAuftrag)
                lbBrandschutzbeauftragter.Text = .GetResource(LocalizationlbBrandschutzbeauftragter)
                lbBSBStellvertreter.Text = .GetResource(LocalizationlbBSBStellvertreter)
                lbBrandschutzwart.Text = .GetResource(LocalizationlbBrandschutzwart)
                lbBrandOrdnungVorhanden.Text = .GetResource(LocalizationlbBrandOrdnungVorhanden)
                lbBrandPlanaktStand.Text = .GetResource(LocalizationlbBrandPlanaktStand)
                lbSchulungPersSicherheit.Text = .GetResource(LocalizationlbSchulungPersSicherheit)
                lbPersonenErinnerungssystem.Text = .GetResource(LocalizationlbPersonenErinnerungssystem)
            End With

        Catch ex As Exception
            ' The error is reported and the constructor goes on with the next load step.
            LogHandler.ShowError(GetType(ucBrowser), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadBerechtigung()

        Try
            ' Example: a level of 150 disables adding sections and hides the delete and person
            ' columns, while 100 or below keeps them. Save is controlled separately through
            ' AllowWrite.
            If m_secPolicy.GroupLevel > 100 Then
                cmdAddAbschnitt.Enabled = False
                dgAbschnitte.Columns("colDelete").Visible = False
                dgAbschnitte.Columns("colPNR").Visible = False

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrowser), "Fehler bei der Berechtigung " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    Private Sub LoadObjectData(ByVal LiegID As String, ByVal OBJId As String)
        Try
            Dim BrandVertreter As String, BrandBeauf As String, sql As String
            Dim dt As DataTable

            BrandVertreter = ""
            BrandBeauf = ""
            dt = Nothing

            ' An empty OBJId leaves dt as Nothing, so tbBSB and tbBSBStv keep what they held.
            If OBJId <> String.Empty Then
                ' OBJId "000" filters by LIEGID only, so the persons of every object row of the
                ' property are merged.
                If OBJId = "000" Then
                    sql = "SELECT Brand_beauf,brand_vertret FROM T_Objekt WHERE LIEGID='" & SqlText(LiegID) & "'"
                    dt = m_ds.RunQuery(sql)
                Else
                    sql = "SELECT Brand_beauf,brand_vertret FROM T_Objekt WHERE LIEGID='" & SqlText(LiegID) & "' and OBJID='" & SqlText(OBJId) & "'"
                    dt = m_ds.RunQuery(sql)
                End If
            End If

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                ' Example: rows "P1;P2" and "P2" build "P1;P2;P2;", and the split below drops
                ' empty entries before duplicates are removed.
                For Each dr As DataRow In dt.Rows
                    BrandBeauf &= dr("BRAND_BEAUF") & ";"
                    BrandVertreter &= dr("BRAND_vertret") & ";"
                Next

                Dim BrandBeaufarr = BrandBeauf.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                Dim BrandVertreterarr() As String = BrandVertreter.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)

                'Damit keine Doppelnennung der gleichen Personen vorhanden sind.
                Dim BrandBeaufColl As New Collections.Specialized.StringDictionary
                Dim BrandVertreterColl As New Collections.Specialized.StringDictionary

                ' StringDictionary stores keys in lower case, so "p1" and "P1" count as one person
                ' and the first spelling is kept.
                For Each value As String In BrandBeaufarr
                    If BrandBeaufColl.ContainsKey(value) = False Then
                        BrandBeaufColl.Add(value, value)
                    End If
                Next
                For Each value As String In BrandVertreterarr
                    If BrandVertreterColl.ContainsKey(value) = False Then
                        BrandVertreterColl.Add(value, value)
                    End If
                Next

                BrandBeauf = ""
                BrandVertreter = ""

                ' StringDictionary is backed by a hashtable, so this order need not match the
                ' database order.
                For Each value As String In BrandBeaufColl.Values
                    BrandBeauf &= value & ";"
                Next
                For Each value As String In BrandVertreterColl.Values
                    BrandVertreter &= value & ";"
                Next

                tbBSB.Text = FMPerson.PNRs2Names(m_ds, BrandBeauf, ";")
                ' The Tag ends with a separator, for example "P1;P2;", and cmdSave writes it
                ' unchanged.
                tbBSB.Tag = BrandBeauf

                tbBSBStv.Text = FMPerson.PNRs2Names(m_ds, BrandVertreter, ";")
                tbBSBStv.Tag = BrandVertreter

            End If
        Catch ex As Exception
            ' Unlike the other loaders, this one reports errors through a message box instead of
            ' LogHandler.
            MsgBox("Fehler beim Befüllen der Daten(t_objekt). " & ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        RaiseEvent BrowserEnde(Me, New EventArgs())
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            ' Takes values from the Tags and checkboxes, never from the displayed names, and
            ' updates only the row with m_BrandAutoid.
            Dim iupdate As New InsertUpateManager(m_ds, "T_BRANDSCHUTZ")

            iupdate.AddDataParameter("BS_BSB_gesondert", tbBSBAuftrag.Tag)
            iupdate.AddDataParameter("BS_BsWart", tbBSBWart.Tag)
            iupdate.AddDataParameter("perserinnerung", tbPersErinnerung.Tag)
            iupdate.AddDataParameter("bs_ordnung", chkOrdnung.Checked)
            iupdate.AddDataParameter("bs_plan_aktuell", chkPlan.Checked)
            iupdate.AddDataParameter("bs_schulung", chkPersonal.Checked)
            iupdate.AddWhereParameter("auto_id", m_BrandAutoid)

            iupdate.PerformUpdate()


            ' Writes the object persons back to T_OBJEKT. An m_LiegID shorter than six characters
            ' makes Substring throw, which lands in the Catch. With ObjID "000" there is no objid
            ' filter, so every object of the property gets these persons, matching how
            ' LoadObjectData reads them.
            Dim sql As String = "update t_objekt set brand_beauf ='" & SqlText(tbBSB.Tag) & "', brand_vertret ='" & SqlText(tbBSBStv.Tag) & "' where liegid='" & SqlText(m_LiegID.Substring(0, 6)) & "'"
            If m_ObjID <> "000" Then
                sql &= " and objid='" & SqlText(m_ObjID) & "'"
            End If
            m_ds.ExcecuteNonQuery(sql)

            'Bei den Doppelflüglern ist in der RKV das Personal für den Brandschutzwart nicht eingetragen, sondern nur bei den HInweisen. Der Selbsthilfeplan wird aber über die Personen beim Objekt gefüllt. Daher ist hier teilweise kein Personal eingetragen
            'Das wird mit folgendem Code nachgeholt


            If TORTERIO.PropertyService.Get(Of String)("RKVView.Costumer", "DRARALIO") = "SelviVo" Then
                Dim pnrList As New List(Of String)
                Dim excludePNrs As String = ""
                For Each dr As DataRow In m_dtAbschnitt.Rows
                    Dim pnrs() As String = dr("pnrs").ToString.Split(";")
                    For Each pnr As String In pnrs
                        If Not pnrList.Contains(pnr) AndAlso pnr <> String.Empty Then
                            pnrList.Add(pnr)
                            excludePNrs &= pnr & ";"
                        End If
                    Next
                Next

                ' With no person numbers in any section, BS_BsWart is left as it is.
                If pnrList.Count > 0 Then
                    Dim sql2 As String = "update t_brandschutz set BS_BsWart='" & SqlText(excludePNrs) & "'"
                    ' The tab only separates the clauses.
                    sql2 &= vbTab & "where liegid ='" & SqlText(m_LiegID.Substring(0, 6)) & "'"
                    If m_ObjID <> "000" Then
                        sql2 &= " and objekt_id='" & SqlText(m_ObjID) & "'"
                    End If
                    m_ds.ExcecuteNonQuery(sql2)
                    ' The reload refreshes tbBSBWart from the new value, and its TextChanged may
                    ' enable Save, which the line after the message disables again.
                    LoadDaten()
                End If

            End If

            ' Reached only if every step succeeded; an exception skips it and leaves Save enabled.
            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrowser), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub

    Private Sub tb_TextChanged(sender As Object, e As EventArgs) Handles tbBSBAuftrag.TextChanged, tbBSB.TextChanged, tbBSBStv.TextChanged, tbBSBWart.TextChanged, tbPersErinnerung.TextChanged
        ' Only the five text boxes are wired here, and without write permission an edit never
        ' enables Save.
        If m_secPolicy.AllowWrite Then
            cmdSave.Enabled = True
        End If
    End Sub
    Private Sub cmdIpaSelectBSB_Click(sender As Object, e As EventArgs) Handles cmdIpaSelectBSB.Click
        Try

            ' The current Tag preselects persons and the second argument is the same limit that
            ' SelectPersons passes as maxNames. Cancel leaves the values unchanged, and a new Text
            ' triggers tb_TextChanged.
            Dim PersSelector As New TORTERIO.BLL.Persons.PersonSelector(tbBSB.Tag.ToString, 6, m_ds, TORTERIO.BLL.Persons.PersonSelector.FormContent.AllePersonen)
            If PersSelector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
                tbBSB.Tag = PersSelector.PNRs
                tbBSB.Text = PersSelector.Names
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Private Sub cmdIpaSelectBSBStv_Click(sender As Object, e As EventArgs) Handles cmdIpaSelectBSBStv.Click
        Try
            Dim PersSelector As New TORTERIO.BLL.Persons.PersonSelector(tbBSBStv.Tag.ToString, 6, m_ds, TORTERIO.BLL.Persons.PersonSelector.FormContent.AllePersonen)
            If PersSelector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
                tbBSBStv.Tag = PersSelector.PNRs
                tbBSBStv.Text = PersSelector.Names
            End If
        Catch ex As Exception
            MsgBox("Fehler bei Öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Private Sub cmdIpaSelectBSBAuftrag_Click(sender As Object, e As EventArgs) Handles cmdIpaSelectBSBAuftrag.Click
        Try
            Dim PersSelector As New TORTERIO.BLL.Persons.PersonSelector(tbBSBAuftrag.Tag.ToString, 6, m_ds, TORTERIO.BLL.Persons.PersonSelector.FormContent.AllePersonen)
            If PersSelector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
                tbBSBAuftrag.Tag = PersSelector.PNRs
                tbBSBAuftrag.Text = PersSelector.Names
            End If
        Catch ex As Exception
            MsgBox("Fehler bei Öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Private Sub cmdIpaSelectBSBWart_Click(sender As Object, e As EventArgs) Handles cmdIpaSelectBSBWart.Click
        Try
            ' The only direct picker with a limit of 20 instead of 6.
            Dim PersSelector As New TORTERIO.BLL.Persons.PersonSelector(tbBSBWart.Tag.ToString, 20, m_ds, TORTERIO.BLL.Persons.PersonSelector.FormContent.AllePersonen)
            If PersSelector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
                tbBSBWart.Tag = PersSelector.PNRs
                tbBSBWart.Text = PersSelector.Names
            End If
        Catch ex As Exception
            MsgBox("Fehler bei Öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub cmdIpaSelectBSBZusaetzliche_Click(sender As Object, e As EventArgs) Handles cmdIpaSelectBSBZusaetzliche.Click
        Try
            ' Uses the shared helper with a limit of 25; its exceptions surface here.
            SelectPersons(tbPersErinnerung, 25)
        Catch ex As Exception
            MsgBox("Fehler bei Öffnen des Formulars. " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the Tag and Text pair of the given text box only when the dialog returns OK; it has no
    ''' error handling of its own.
    ''' </summary>
    Private Sub SelectPersons(textBox As TextBox, maxNames As Integer)
        Dim PersSelector As New TORTERIO.BLL.Persons.PersonSelector(textBox.Tag.ToString, maxNames, m_ds, TORTERIO.BLL.Persons.PersonSelector.FormContent.AllePersonen)
        If PersSelector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
            textBox.Tag = PersSelector.PNRs
            textBox.Text = PersSelector.Names
        End If
    End Sub


    ''' <summary>
    ''' Each of the four training buttons opens the same dialog, differing only in the ModeEnum and
    ''' the Tag passed, which may hold numbers not saved yet.
    ''' </summary>
    Private Sub cmdSchulungBSB_Click(sender As Object, e As EventArgs) Handles cmdSchulungBSB.Click
        Try
            ' Darstellung SchulungplanDetail
            Dim Form As BrsPersonAnzeige = New BrsPersonAnzeige(m_ds, m_PluginManager, m_BrandAutoid, ModeEnum.Bsb, CStr(tbBSB.Tag), m_LiegID, m_ObjID, EnumVonModul.ucBrowser) With {
                .StartPosition = FormStartPosition.CenterParent,
                .Icon = BRSMain.DialogIcon
            }
            ' ShowDialog blocks until the dialog closes, and the modal form is then disposed
            ' explicitly.
            Form.ShowDialog()
            Form.Dispose()
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen des Fensters. " & ex.Message)
        End Try
    End Sub
    Private Sub cmdSchulungBSBStv_Click(sender As Object, e As EventArgs) Handles cmdSchulungBSBStv.Click
        Try
            ' Darstellung SchulungplanDetail
            Dim Form As BrsPersonAnzeige = New BrsPersonAnzeige(m_ds, m_PluginManager, m_BrandAutoid, ModeEnum.BsbStv, CStr(tbBSBStv.Tag), m_LiegID, m_ObjID, EnumVonModul.ucBrowser) With {
                .StartPosition = FormStartPosition.CenterParent,
                .Icon = BRSMain.DialogIcon
            }
            Form.ShowDialog()
            Form.Dispose()
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen des Fensters. " & ex.Message)
        End Try
    End Sub
    Private Sub cmdSchulungAuftrag_Click(sender As Object, e As EventArgs) Handles cmdSchulungAuftrag.Click
        Try
            ' Darstellung SchulungplanDetail
            Dim Form As BrsPersonAnzeige = New BrsPersonAnzeige(m_ds, m_PluginManager, m_BrandAutoid, ModeEnum.BsbGesondert, CStr(tbBSBAuftrag.Tag), m_LiegID, m_ObjID, EnumVonModul.ucBrowser) With {
                .StartPosition = FormStartPosition.CenterParent,
                .Icon = BRSMain.DialogIcon
            }
            Form.ShowDialog()
            Form.Dispose()
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen des Fensters. " & ex.Message)
        End Try
    End Sub
    Private Sub cmdSchulungBSBWart_Click(sender As Object, e As EventArgs) Handles cmdSchulungBSBWart.Click
        Try
            ' Darstellung SchulungplanDetail
            Dim Form As BrsPersonAnzeige = New BrsPersonAnzeige(m_ds, m_PluginManager, m_BrandAutoid, ModeEnum.BsWart, CStr(tbBSBWart.Tag), m_LiegID, m_ObjID, EnumVonModul.ucBrowser) With {
                .StartPosition = FormStartPosition.CenterParent,
                .Icon = BRSMain.DialogIcon
            }
            Form.ShowDialog()
            Form.Dispose()
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen des Fensters. " & ex.Message)
        End Try
    End Sub
    Private Sub LoadStruktur()
        Try
            'Neue Spalten für Brandabschnitte
            FMCommon.AddTextboxColumnToDG(dgAbschnitte, "colAbschnitt", "Abschnitt", "brandAbschnitt", 100, 150, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgAbschnitte, "colIdent", "Person(en)", "Idents", 100, 150, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddImageColumnToDG(dgAbschnitte, "colPNR", My.Resources.PersonSelect, 25, Nothing)
            FMCommon.AddDeleteColumnToDG(dgAbschnitte)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrowser), "Fehler beim Laden der Struktur " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    Private Sub LoaddatenDT()

        Try

            ' Replaces the bound table on each call, so the grid always shows the current database
            ' rows.
            Dim dt As DataTable = Dblayer.GetAbschnitteByRKVID(m_ds, m_RKVID)
            m_dtAbschnitt = dt
            dgAbschnitte.DataSource = m_dtAbschnitt
            ' The splitter moves 23 pixels per section row, for example 4 rows give 450 + 92 =
            ' 542.
            SplitContainer1.SplitterDistance = 450 + m_dtAbschnitt.Rows.Count * 23

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrowser), "Fehler beim Laden der Daten(DT) " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmdAddAbschnitt_Click(sender As Object, e As EventArgs) Handles cmdAddAbschnitt.Click
        Try
            Dim dtSp As New dtSpalten
            dtSp.AddNeueSpalte("colBrandabschnitt", "Brandabschnitt", "Brandabschnitt", 100, DataGridViewAutoSizeColumnMode.Fill)
            ' The dialog edits t_brandschutzbuch_brandabschnitt directly, shows only rows of
            ' m_RKVID and adds rkvid to each insert.
            Dim neuerAbschnitt As New FEintragAdd(m_ds, "Brandabschnitte bearbeiten", "Brandabschnitte hinzufügen",
                                                  "t_brandschutzbuch_brandabschnitt", "brandabschnitt", "autoid", dtSp)
            neuerAbschnitt.WhereBedingungSQL = "where rkvid='" & SqlText(m_RKVID) & "'"
            neuerAbschnitt.ZusatzFuerInsertStatements.Add("rkvid", m_RKVID)
            neuerAbschnitt.UseZusatzSpalteFuerVorhandenAbfrage = True
            neuerAbschnitt.Icon = BRSMain.DialogIcon
            neuerAbschnitt.EnumModulUnterscheidung = TORTERIO.BLL.Enum_ModulUnterscheidung.BSK
            neuerAbschnitt.StartPosition = FormStartPosition.CenterParent

            neuerAbschnitt.ShowDialog()
            neuerAbschnitt.Dispose()

            ' Reloads whatever the dialog result; the rows are already stored, and Save is enabled
            ' so the branch in cmdSave that reads them can run.
            LoaddatenDT()
            cmdSave.Enabled = True

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrowser), " " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgAbschnitte_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgAbschnitte.CellContentClick
        Try
            ' Header clicks arrive with index -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

                ' A DataRowView because the grid is bound to a DataTable.
                Dim drv As DataRowView = dgAbschnitte.Rows(e.RowIndex).DataBoundItem
                If dgAbschnitte.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Dim sql As String
                        ' Deleted immediately after confirmation instead of waiting for Save.
                        sql = "delete from t_brandschutzbuch_brandabschnitt where autoid =" & drv("autoid")
                        m_ds.ExcecuteNonQuery(sql)
                        LoaddatenDT()
                        cmdSave.Enabled = True
                    End If
                ElseIf dgAbschnitte.Columns(e.ColumnIndex).Name = "colPNR" Then
                    ' Preselects the row's current numbers with a limit of 1 and includes virtual
                    ' persons.
                    Dim Selector As TORTERIO.BLL.Persons.PersonSelector = New TORTERIO.BLL.Persons.PersonSelector(drv("pnrs").ToString, 1, m_ds, "T_FMS_PERSON")
                    Selector.ShowVirtuellePersonen = True
                    If Selector.ShowSelector(Nothing) = DialogResult.OK Then
                        Dim updt As InsertUpateManager = New InsertUpateManager(m_ds, "t_brandschutzbuch_brandabschnitt")
                        updt.AddDataParameter("pnrs", Selector.PNRs)
                        updt.AddWhereParameter("autoid", drv("autoid"))
                        ' Stored immediately, then the grid is rebound.
                        updt.PerformUpdate()
                        LoaddatenDT()
                        cmdSave.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucBrowser), " " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Converts any value to text and doubles single quotes for use inside SQL literals, for
    ''' example "a'b" becomes "a''b"; Nothing and DBNull give an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
