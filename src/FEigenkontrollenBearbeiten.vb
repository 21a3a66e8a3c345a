' A dialog that adds an Eigenkontrolle definition either to one logbook, identified by rkv id,
' brand id and year, or as a reusable Vorlage. Loading fills the norm combo box, and each norm
' change reloads the Obergruppen combo box. Saving checks the selection and the text fields, then
' inserts through Dblayer. In Eigenkontrolle mode the inherited security policy can also link the
' new row to the current user. The dialog result stays Cancel until a save succeeds and is applied
' when the form closes.
Imports TORTERIO.XMLStructure
Imports TORTERIO.LogHandler
Imports Secure.Interface

Public Class FEigenkontrollenBearbeiten
    Dim m_ds As TORTERIODataSource
    Dim m_uid As Integer
    Dim m_rkvID As String
    Dim m_BrandID As Integer
    Dim m_jahr As String
    Dim m_VorOrEigen As FEigenkontrolledef.VorlageOrEigenkontrolle
    ''' <summary>
    ''' Starts as Cancel and becomes OK after the first successful insert, so the caller sees OK
    ''' even when the user adds entries and then leaves with cmdClose.
    ''' </summary>
    Dim m_DialogResult As DialogResult = DialogResult.Cancel
    ''' <summary>
    ''' Read once in the constructor and used only when saving in Eigenkontrolle mode, where its
    ''' GroupLevel decides whether a person row is written.
    ''' </summary>
    Dim m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung As ISecurityPolicy

    Sub New(ds As TORTERIODataSource, rkvid As String, BrandID As Integer, Jahr As String, VorlageOrEigen As FEigenkontrolledef.VorlageOrEigenkontrolle)
        InitializeComponent()
        m_ds = ds
        m_rkvID = rkvid
        m_BrandID = BrandID
        m_jahr = Jahr
        m_VorOrEigen = VorlageOrEigen
        ' The user id is captured once. It serves as the creator id for every insert and as the
        ' filter when finding the newest row.
        m_uid = DRARALIOSecurityProvider.CurrentUser.ID
        m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider.GetInheritedSecPolicy("BrandschutzbuchEigenkontrolleMitPersonenzuweisung")

    End Sub

    Private Sub FEigenkontrollenBearbeiten_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Copying the stored result here overrides the Cancel result that closing the form would
        ' otherwise report.
        Me.DialogResult = m_DialogResult
    End Sub

    Private Sub FEigenkontrollenBearbeiten_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Binding the norm list changes the selection, which raises
            ' cbNorm.SelectedIndexChanged and so fills the Obergruppen list.
            LoadNorm()
            If m_VorOrEigen = FEigenkontrolledef.VorlageOrEigenkontrolle.Eigenkontrolle Then
                ' The caption and width depend on the mode. Any other mode keeps the designer
                ' values.
                cmdSave.Text = "Hinzufügen"
                cmdSave.Width = 90
            ElseIf m_VorOrEigen = FEigenkontrolledef.VorlageOrEigenkontrolle.Vorlage Then
                cmdSave.Text = "Als Vorlage speichern"
                cmdSave.Width = 150
            End If
        Catch ex As Exception
            LogError(GetType(FEigenkontrollenBearbeiten), "Fehler beim Laden der Daten", ex)
        End Try

    End Sub

    Private Sub LoadNorm()
        Try
            Dim dt As DataTable = Dblayer.GetNormenEigenkontrollen(m_ds)
            ' DisplayMember and ValueMember are set before DataSource, so SelectedValue returns
            ' autoid once the binding takes effect.
            cbNorm.DisplayMember = "Norm"
            cbNorm.ValueMember = "autoid"
            cbNorm.DataSource = dt
        Catch excp As Exception
            ShowError(GetType(FEigenkontrollenBearbeiten), "Fehler beim Laden der Normen." & vbNewLine & excp.Message, excp)
        End Try
    End Sub

    Private Sub cbNorm_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbNorm.SelectedIndexChanged
        LoadObergruppen()
    End Sub

    Private Sub LoadObergruppen()
        Try

            Dim dt As DataTable = Dblayer.GetBrandschutzObergruppen(m_ds, cbNorm.SelectedValue)
            ' An "Alle" row with autoid -1 is put at index 0. It becomes the default selection, so
            ' the user must pick a real group before cmdSave accepts the entry.
            Dim newRow As DataRow = dt.NewRow()
            newRow("autoid") = "-1"
            newRow("Obergruppenname") = "Alle"
            dt.Rows.InsertAt(newRow, 0)
            cbObergruppen.DisplayMember = "Obergruppenname"
            cbObergruppen.ValueMember = "autoid"
            cbObergruppen.DataSource = dt
        Catch excp As Exception
            ShowError(GetType(FEigenkontrollenBearbeiten), "Fehler beim Laden der Obergruppen." & vbNewLine & excp.Message, excp)
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' SelectedValue is an Object and is compared with -1 through late binding. The "Alle"
            ' placeholder is therefore rejected.
            If cbObergruppen.SelectedValue <> -1 Then
                ' Inhalt and Ziel are required, while Hinweis and the sort text may stay empty.
                If tbInhalt.Text <> String.Empty AndAlso tbZiel.Text <> String.Empty Then

                    ' Eigenkontrolle mode uses the form's rkv id, brand id and year. Vorlage mode
                    ' inserts with rkv id "Vorlage", brand 0 and an empty year. For example, a
                    ' GroupLevel of 150 links the user's PNR, but 100 or 9999 does not.
                    If m_VorOrEigen = FEigenkontrolledef.VorlageOrEigenkontrolle.Eigenkontrolle Then
                        'Eigenkontrolle hinzufügen
                        Dblayer.InsertEigenkontrollenDef(m_ds, m_rkvID, m_BrandID, m_jahr, cbObergruppen.SelectedValue, tbInhalt.Text.ToString(), tbZiel.Text.ToString, _
                                                          tbHinweis.Text.ToString, tbSort.Text.ToString(), m_uid, 0)

                        'Table T_Brandschutzbuch_Eigenkontrolle_Person
                        If m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel > 100 AndAlso m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel <> 9999 Then
                            ' >100 und <> 9999 = Namentliche Zuweisung möglich
                            Dim maxEigenkontrollenID As Integer = CInt(m_ds.GetValue("select max(autoid) from T_Brandschutzbuch_Eigenkontrolle where rkv_id=@rkv_id and jahr=@jahr and cruid=@uid",
                                                                                     m_ds.GetNewParameter("@rkv_id", m_rkvID), m_ds.GetNewParameter("@jahr", m_jahr), m_ds.GetNewParameter("@uid", m_uid)))
                            ' This must run after InsertEigenkontrollenDef, since the highest
                            ' autoid of this logbook and user is taken as the row just added.
                            Dblayer.InsertEigenkontrollePerson(m_ds, m_rkvID, m_jahr, maxEigenkontrollenID, DRARALIOSecurityProvider.CurrentUser.PNR)
                        End If
                    ElseIf m_VorOrEigen = FEigenkontrolledef.VorlageOrEigenkontrolle.Vorlage Then
                        'Vorlage hinzufügen
                        Dblayer.InsertEigenkontrollenDef(m_ds, "Vorlage", 0, "", cbObergruppen.SelectedValue, tbInhalt.Text.ToString(), tbZiel.Text.ToString, _
                                                          tbHinweis.Text.ToString, tbSort.Text.ToString(), m_uid, 0)
                    End If
                    ' Only the three text boxes are cleared. The sort text and the combo
                    ' selections remain, so several entries can be added in a row under the same
                    ' group.
                    tbHinweis.Text = ""
                    tbInhalt.Text = ""
                    tbZiel.Text = ""
                    MsgBox("Eintrag hinzugefügt", MsgBoxStyle.Information)
                    ' This is reached only after the inserts return, so a failure in either insert
                    ' leaves the result unchanged.
                    m_DialogResult = DialogResult.OK
                Else
                    MsgBox("Felder müssen ausgefüllt werden.", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Obergruppe muss ausgewählt werden.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' A failing insert lands here. A definition row written before a failing person insert
            ' is not removed.
            ShowError(GetType(FEigenkontrolledef), "Fehler beim Speichern der Eigenkontrolle." & vbNewLine & ex.Message, ex)
        End Try
    End Sub


End Class
