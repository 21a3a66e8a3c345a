' Copies one year's fire-protection logbook for a property to a target year, optionally onto
' another property. On load it fills the source-year box from the years already recorded for the
' property, the target-year box from 1995 to 2030, and the property box from the objects list,
' filtered by read permission. The copy button first checks that the target year and property hold
' no entries yet. It then inserts copies of the template rows and creates the quarterly processes.
' Finally it copies each self-inspection of the source year with its dates, its person and,
' optionally, its open defects. m_ListJahr must be filled before the target list is built, because
' it decides which target years are offered.
Option Explicit On
Imports System.Windows.Forms
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports System.Collections.Generic
Imports TORTERIO.BLL
Imports TORTERIO_Localization.Localization
Public Class FBrandschutzbuchKopieren
    Dim m_ds As TORTERIODataSource
    ''' <summary>
    ''' Property ID the dialog was opened for; its length decides in cmdCopy_Click how the chosen
    ''' property's value is cut, and the source self-inspections are always read with it.
    ''' </summary>
    Dim m_LiegID As String
    Dim m_Jahr As String
    Dim m_BrandBuchID As Integer
    ''' <summary>
    ''' Years found for the source property in LoadComboVon; LoadComboBis leaves these out of the
    ''' target list unless all years are shown.
    ''' </summary>
    Dim m_ListJahr As New List(Of String)
    ''' <summary>
    ''' Current user's ID, set on load; it stays 0 when no user is logged in and is passed as
    ''' creator to the copied self-inspections.
    ''' </summary>
    Dim m_uid As Integer
    ''' <summary>
    ''' A GroupLevel above 100 on this policy turns on the per-property read filter in both property
    ''' lists.
    ''' </summary>
    Dim m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Public Sub New(ByVal ds As TORTERIODataSource, ByVal jahr As String, ByVal Lieg_ID As String, ByVal BrandBuchId As Integer)
        InitializeComponent()
        m_ds = ds
        m_LiegID = Lieg_ID
        m_Jahr = jahr
        m_BrandBuchID = BrandBuchId
        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
    End Sub

    Private Sub FBrandbuchKopieren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The order of the loads matters: LoadComboBis reads m_ListJahr and cbVon's selection,
            ' which LoadComboVon sets up.
            If DRARALIOSecurityProvider.CurrentUser IsNot Nothing Then
                m_uid = DRARALIOSecurityProvider.CurrentUser.ID
            End If
            LoadComboVon()
            LoadComboBis(False)
            LoadComboLieg()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub LoadComboVon()
        Try

            m_ListJahr.Clear()
            ' Years come back as rows with a "jahr" column and are kept both as combo items and as
            ' strings in m_ListJahr.
            Dim dt As DataTable = Dblayer.GetJahrEigenkontrolle(m_ds, m_LiegID)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    cbVon.Items.Add(dr("jahr").ToString())
                    m_ListJahr.Add(dr("jahr").ToString())
                Next
            Else
                ' With no recorded years there is nothing to copy, so the copy button is disabled.
                cmdCopy.Enabled = False
            End If

            ' Setting Text to a value that matches an item selects that item, which LoadComboBis
            ' relies on when it reads SelectedItem.
            cbVon.Text = m_Jahr
        Catch ex As Exception
            MsgBox("Fehler beim Befüllen der Auswahlbox ""Von"" " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Offers the years 1995 to 2030 inclusive as Integer items; with ShowAlleJahre False, years
    ''' already in m_ListJahr are skipped, so a source list of "2022" and "2023" leaves both out of
    ''' the target list.
    ''' </summary>
    Private Sub LoadComboBis(ByVal ShowAlleJahre As Boolean)
        Try

            cbBis.Items.Clear()
            Dim JahrNeu As Integer
            Dim Jahr As Integer = 1995
            Do
                If ShowAlleJahre Then
                    cbBis.Items.Add(Jahr)
                ElseIf Not m_ListJahr.Contains(CStr(Jahr)) Then
                    cbBis.Items.Add(Jahr)
                End If
                Jahr += 1
            Loop While Jahr <= 2030

            ' SelectedItem is a string such as "2023"; adding 1 converts it late-bound and gives
            ' 2024. Because the items are Integers, that value matches the item 2024 and proposes
            ' it as the default target.
            JahrNeu = cbVon.SelectedItem + 1
            cbBis.SelectedItem = JahrNeu

        Catch ex As Exception
            MsgBox("Fehler beim Befüllen der Auswahlbox ""Bis"" " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub LoadComboLieg()
        Try
            Dim dt As DataTable = FMObjektLayer.GetAlleObjekteMitLiegenschaftenMitAllenObjekten(m_ds, False)


            '################Berechtigungen seit 28.04.2021 abfragen##################################
            If (m_SecPolicyBrandschutzbuch.GroupLevel > 100) Then
                Dim listdelete As New ArrayList
                For Each row As DataRow In dt.Rows
                    Dim _secpolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", row("LIEGID").ToString)
                    If _secpolicy.AllowRead = False Then listdelete.Add(row)
                Next

                'Die gelöschten Zeilen entfernen
                For Each rowRemove As DataRow In listdelete
                    dt.Rows.Remove(rowRemove)
                Next
            End If
            '################BERECHTIGUNGEN##################################

            cbLiegenschaft.DisplayMember = "namegesamt"
            ' DisplayMember and ValueMember are set before DataSource so the binding uses them at
            ' once; the selected value is the rkvid.
            cbLiegenschaft.ValueMember = "rkvid"
            cbLiegenschaft.DataSource = dt

            Dim i As Integer
            Dim index As String = ""
            ' Picks the rkvid of a row whose liegid contains m_LiegID; a containment test also
            ' matches longer IDs that contain it, and when several rows match, the last one wins.
            For Each dr As DataRow In dt.Rows
                If (dr("liegid").ToString.Contains(m_LiegID)) Then
                    index = CStr(dr("rkvid"))
                End If
                i += 1
            Next
            cbLiegenschaft.SelectedValue = index
        Catch ex As Exception
            LogHandler.ShowError(GetType(FBrandschutzbuchKopieren), "Fehler beim Befüllen der Liegenschaft " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Try
            ' Both year boxes must hold a numeric selection; otherwise only a hint is shown.
            If IsNumeric(cbVon.SelectedItem) AndAlso IsNumeric(cbBis.SelectedItem) Then
                ' The current maximum is read once, before any template row is inserted.
                Dim strsqlMax As String = "select max(Brandbuch) as maxBrandbuch from t_brandschutzbuch"
                Dim dtMaxBrandbuch As DataTable = m_ds.RunQuery(strsqlMax)
                Dim brandBuch As Integer = 0
                'Old Liegenschaft
                Dim liegID As String = m_LiegID

                ' The target property changes only when the checkbox is set: a six-character
                ' m_LiegID takes the first six characters of the chosen rkvid, a longer one takes
                ' the whole rkvid, and a shorter one keeps the source property.
                If chkLiegenschaft.Checked Then
                    If m_LiegID.Length = 6 Then
                        liegID = cbLiegenschaft.SelectedValue.ToString.Substring(0, 6)
                    ElseIf m_LiegID.Length > 6 Then
                        liegID = CStr(cbLiegenschaft.SelectedValue)
                    End If
                End If

                ' Any existing row for the target year and property stops the copy in the Else
                ' branch, so a year is never filled twice this way.
                Dim Strsql As String = "select * from t_brandschutzbuch where jahr='" & cbBis.SelectedItem & "' and rkv_id='" & liegID.Replace("'", "''") & "'"
                Dim dtTemp As DataTable = m_ds.RunQuery(Strsql)

                If dtTemp.Rows.Count = 0 Then
                    ' The new logbook is built from the template rows stored under rkv_id
                    ' 'DRARALIO_DEF'. Each copy records its template's autoid in defid.
                    Strsql = "select * from t_brandschutzbuch where rkv_id ='DRARALIO_DEF'"
                    Dim dt As DataTable = m_ds.RunQuery(Strsql)

                    For Each dr As DataRow In dt.Rows
                        Dim docAnzahl As Integer = 0
                        ' A null docanzahl in the template is written as 0.
                        If Not IsDBNull(dr("docanzahl")) Then
                            docAnzahl = CInt(dr("docanzahl"))
                        End If
                        brandBuch = 0

                        ' The maximum is read once, before any insert, so every template row
                        ' copied here gets the same number, one above it as in
                        ' Dblayer.InsertBrandschutzbuch. For example, a maximum of 41 gives 42
                        ' on all of them, and an empty table gives 1. If there are no template
                        ' rows, brandBuch stays 0 for the self-inspections below.
                        If IsDBNull(dtMaxBrandbuch.Rows(0)("maxBrandbuch")) Then
                            brandBuch = 1
                        Else
                            brandBuch = CInt(dtMaxBrandbuch.Rows(0)("maxBrandbuch")) + 1
                        End If

                        ' Text values have single quotes doubled before concatenation; the
                        ' template's autoid goes into defid, and cruid and crdat record the
                        ' current user and the database time.
                        Dim strInsert = "insert into t_brandschutzbuch(rkv_id,jahr,brandbuch,brandnr,brandtyp,docanzahl,brandeintrag,link,sortierung ,cruid,crdat,defid) values"

                        strInsert = strInsert & "('" & liegID.Replace("'", "''") & "','" & cbBis.SelectedItem & "'," & brandBuch & "," & "'" & dr("brandnr").ToString.Replace("'", "''") & "','" & dr("brandtyp").ToString.Replace("'", "''") & "'" & vbCrLf
                        strInsert = strInsert & "," & CStr(docAnzahl) & ",'" & dr("brandeintrag").ToString.Replace("'", "''") & "','" & dr("link").ToString.Replace("'", "''") & "'," & dr("sortierung") & vbCrLf
                        strInsert = strInsert & "," & CStr(DRARALIOSecurityProvider.CurrentUser.ID) & ",getdate()," & dr("autoid") & ")"

                        m_ds.ExcecuteNonQuery(strInsert)

                    Next

                    'Quartalsprozesse erstellen
                    Dblayer.CreateProzesseQuartalVorgesetzter(m_ds, cbBis.SelectedItem, liegID)

                    'eigenkontrolle 
                    Dim dtEigenkontrolle As DataTable = Dblayer.GetEigenkontrolleByLiegIDandJahr(m_ds, m_LiegID, cbVon.SelectedItem)
                    Dim dr1 As DataRow = Nothing
                    For Each dr1 In dtEigenkontrolle.Rows

                        Dblayer.InsertEigenkontrollenDef(m_ds, liegID, brandBuch, cbBis.SelectedItem, CInt(dr1("obergrpid")), CStr(dr1("inhalt")), CStr(dr1("zielsetzung")), CStr(dr1("hinweis")), CInt(dr1("sortierung")), m_uid, CInt(dr1("kontrollejahr")))

                        ' Takes the highest autoid of the target property and year as the ID of
                        ' the row just inserted.
                        Dim newId As Integer = CInt(m_ds.GetValue("select max(autoid) from T_Brandschutzbuch_Eigenkontrolle where rkv_id=@rkv_id and jahr=@jahr",
                                                                  m_ds.GetNewParameter("@rkv_id", liegID), m_ds.GetNewParameter("@jahr", CStr(cbBis.SelectedItem))))
                        ' The source ID is kept here because dr1("autoid") is overwritten below
                        ' and the defect lookup needs the old value.
                        Dim OldID = CInt(dr1("autoid"))
                        ' The row now carries the new ID, the target property and the target
                        ' year, so SaveTermine, the person and the later lookups see the copy
                        ' rather than the source entry.
                        dr1("autoid") = newId
                        dr1("rkv_id") = liegID
                        dr1("Jahr") = cbBis.Text

                        ' SaveTermine returns a process ID, which then replaces the kontrollejahr
                        ' that the insert above took over from the source row.
                        Dim ProcessID As Integer = Dblayer.SaveTermine(m_ds, dr1)
                        Dim strUpdate As String = "update T_Brandschutzbuch_Eigenkontrolle set  kontrollejahr=" & ProcessID & " where autoid = " & dr1("autoid")
                        m_ds.ExcecuteNonQuery(strUpdate)

                        ' The Original row version still holds the source ID as long as the edits
                        ' on dr1 have not been accepted; only the first person row found is copied
                        ' onto the new ID.
                        Dim strPerson As String = "select * from T_Brandschutzbuch_EigenkontrollePerson where EigenkontrolleID='" & dr1("autoid", DataRowVersion.Original) & "'"
                        Dim dtPerson As DataTable = m_ds.RunQuery(strPerson)
                        If dtPerson.Rows.Count > 0 Then
                            Dim dr2 As DataRow = dtPerson.Rows(0)
                            Dblayer.InsertEigenkontrollePerson(m_ds, CStr(dr1("rkv_id")), cbBis.Text, newId, CStr(dr2("pnr")))
                        End If

                        ' Only open defects are copied (behoben 0 or null and IsMangel 1). Each
                        ' one is attached to newId and the target year and gets the current user
                        ' and time as creator.
                        If chkOffeneMaengel.Checked = True Then
                            Dim StrMangel As String = "select * from T_Brandschutzbuch_EigenkontrolleMangel where eigenkontrolleId=" & OldID & " and (behoben = 0 or behoben is null)  and IsMangel =1"
                            Dim dtMangel As DataTable = m_ds.RunQuery(StrMangel)
                            For Each drM As DataRow In dtMangel.Rows
                                Dim insert As New InsertUpateManager(m_ds, "T_Brandschutzbuch_EigenkontrolleMangel")
                                insert.AddDataParameter("EigenkontrolleID", newId)
                                insert.AddDataParameter("Jahr", cbBis.Text)
                                insert.AddDataParameter("MeldeDatum", drM("meldedatum"))
                                insert.AddDataParameter("Art", drM("art"))
                                insert.AddDataParameter("Bemerkung", drM("bemerkung"))
                                insert.AddDataParameter("Behebungsdatum", drM("behebungsdatum"))
                                insert.AddDataParameter("kosten", drM("kosten"))
                                insert.AddDataParameter("behoben", drM("behoben"))
                                insert.AddDataParameter("erinnerungsdatum", drM("erinnerungsdatum"))
                                insert.AddDataParameter("firma", drM("firma"))
                                insert.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
                                insert.AddDataParameter("crdat", Now())
                                insert.AddDataParameter("massnahmen", drM("massnahmen"))
                                insert.AddDataParameter("ismangel", drM("ismangel"))
                                insert.AddDataParameter("ISHinweis", drM("IsHinweis"))
                                insert.PerformInsert()

                            Next
                        End If


                    Next


                    ' The dialog closes only after every self-inspection has been copied; an
                    ' exception anywhere shows the message below, and the rows inserted before it
                    ' remain.
                    MsgBox("Kopieren erfolgreich.", MsgBoxStyle.Information)
                    Me.Close()
                Else
                    MsgBox("Brandschutzbuch ist für diese Liegenschaft und für dieses Jahr bereits vorhanden", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Else
                MsgBox("Felder müssen ausgefüllt sein.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Kopien " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking the box enables the property choice and offers every year, because the years in
    ''' m_ListJahr belong to the source property; unchecking hides them again.
    ''' </summary>
    Private Sub chkLiegenschaft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLiegenschaft.CheckedChanged
        Try
            cbLiegenschaft.Enabled = Me.chkLiegenschaft.Checked
            LoadComboBis(Me.chkLiegenschaft.Checked)
        Catch ex As Exception
            LogHandler.ShowError(GetType(FBrandschutzbuchKopieren), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a selection grid over the same permission-filtered objects list, with the rkvid as the
    ''' returned key.
    ''' </summary>
    Private Sub cmdLiegAuswahl_Click(sender As Object, e As EventArgs) Handles cmdLiegAuswahl.Click
        Try
            Dim colums As New dtSpalten
            colums.AddNeueSpalte("colLiegID", "LiegID", "Liegid", 80, DataGridViewAutoSizeColumnMode.None)
            colums.AddNeueSpalte("colOBJID", "ObjID", "objid", 80, DataGridViewAutoSizeColumnMode.None)
            colums.AddNeueSpalte("colLiegenschaft", "Wirtschaftskoerper", "namegesamt", 180, DataGridViewAutoSizeColumnMode.Fill)

            Dim dt As DataTable = FMObjektLayer.GetAlleObjekteMitLiegenschaftenMitAllenObjekten(m_ds, False)

            '################Berechtigungen seit 28.04.2021 abfragen##################################
            If (m_SecPolicyBrandschutzbuch.GroupLevel > 100) Then
                Dim listdelete As New ArrayList
                For Each row As DataRow In dt.Rows
                    Dim _secpolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", row("LIEGID").ToString)
                    If _secpolicy.AllowRead = False Then listdelete.Add(row)
                Next

                'Die gelöschten Zeilen entfernen
                For Each rowRemove As DataRow In listdelete
                    dt.Rows.Remove(rowRemove)
                Next
            End If
            '################BERECHTIGUNGEN##################################

            Dim esc As New FAuswahl(m_ds, "Auswahl Liegenschaft", BRSMain.DialogIcon, "Liegenschaftsauswahl", dt, colums, "rkvid")
            esc.RueckgabeNumericOrString = EnumRueckgabeNumericOrString.NurString
            esc.StartPosition = FormStartPosition.CenterParent
            esc.ShowDialog()

            ' An empty AuswahlString means nothing was chosen, so the current property stays
            ' selected.
            If esc.AuswahlString <> String.Empty Then
                cbLiegenschaft.SelectedValue = esc.AuswahlString
            End If
            ' A form shown with ShowDialog is not disposed on close, so it is released here.
            esc.Dispose()

        Catch ex As Exception
            LogHandler.ShowError(GetType(FBrandschutzbuchKopieren), "Fehler bei der Auswahl " & ex.Message, ex)
        End Try
    End Sub


End Class
