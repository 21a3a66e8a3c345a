' Shows and edits the Eigenkontrolle definitions for one Brand ID, year and rkv ID in a grid with
' text columns, twelve month checkboxes, a sort order and a Kontrolle year. Loading follows a
' fixed chain: the grid columns are built first, then the norm combo is filled, which fills the
' Obergruppen combo, whose selection change reloads the grid through Dblayer. The enabled state of
' cmdSave is the shared "unsaved changes" flag: grid edits set it, Speichern clears it, and the
' close, FormClosing and CheckIfSaved paths read it. Child dialogs for adding Eigenkontrollen or
' taking over templates reload the grid on OK and set m_DialogResult, which FormClosing hands to
' the caller.
Imports TORTERIO
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports System.Data.OleDb
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL

Public Class FEigenkontrolledef
    Private m_ds As TORTERIODataSource
    Private m_BrandID As Integer
    Private m_jahr As String
    Private m_rkvID As String
    ''' <summary>
    ''' Table bound to the grid. LoadDaten replaces it on every reload, so unsaved edits in the
    ''' previous table are dropped; Speichern walks this table to find modified rows.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' ID of the current user, or 0 if no user was set when the form loaded. It is only passed on
    ''' to FVorlagen.
    ''' </summary>
    Private m_uid As Integer
    Private m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Private m_SecPolicyBrandschutzbuchVorlage As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Policy from the plug-in security provider. Its GroupLevel decides whether grid rows are
    ''' filtered to the user's PNR and whether deleting removes only the user's own person
    ''' assignments.
    ''' </summary>
    Private m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung As Secure.Interface.ISecurityPolicy
    Private m_EnumVorlageOrEigen As VorlageOrEigenkontrolle
    Private Const GroupID_RKVAdmin As Integer = 237
    ''' <summary>
    ''' Starts as Cancel and becomes OK after a successful save or an OK from a child dialog.
    ''' FormClosing copies it to the form's DialogResult, so the caller learns whether data changed.
    ''' </summary>
    Private m_DialogResult As DialogResult = DialogResult.Cancel
    ''' <summary>
    ''' Enum für das Verwalten der Vorlage und der Eigenkontrolle in einem Dialog. 
    ''' </summary>
    Public Enum VorlageOrEigenkontrolle
        ''' <summary>
        ''' Passed to FEigenkontrollenBearbeiten to choose which of the two modes it opens in.
        ''' </summary>
        Eigenkontrolle = 1
        Vorlage = 2
    End Enum


    ''' <summary>
    ''' Konstruktor
    ''' </summary>

    Public Sub New(ByVal ds As TORTERIODataSource, ByVal BrandID As Integer, ByVal jahr As String, ByVal rkvID As String)
        InitializeComponent()
        m_ds = ds
        m_BrandID = BrandID
        m_jahr = jahr
        m_rkvID = rkvID
        ' Registers the grid with the service provider that LoadDaten later uses to fill it.
        RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgEigenkontrolle)
        ' Only the columns built in LoadStruktur are shown. Without this, binding the table would
        ' add one column per data field.
        Me.dgEigenkontrolle.AutoGenerateColumns = False


        ' The three policies are fetched once, here. LoadDaten, LoadBerechtigung and the delete
        ' handler read them. The policy names are matched as plain strings.
        m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        m_SecPolicyBrandschutzbuchVorlage = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchVorlagen")
        m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung = PlugInLib.PlugInManager.Instance.SecurityProvider.GetInheritedSecPolicy("BrandschutzbuchEigenkontrolleMitPersonenzuweisung")
    End Sub


    Private Sub ucBrandschutzbuch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Without a current user, m_uid keeps its default of 0.
            If Not DRARALIOSecurityProvider.CurrentUser Is Nothing Then
                m_uid = DRARALIOSecurityProvider.CurrentUser.ID
            End If
            ' Columns must exist before any data is bound. Filling cbNorm can raise its
            ' SelectedIndexChanged event, which runs Loadcombo and then LoadDaten, so the grid may
            ' already be filled before the explicit Loaddaten call.
            LoadStruktur()
            LoadNorm()
            Loaddaten()
            Loadberechtigung()
            ' Whatever the loading steps did to the buttons, the form opens with nothing to save.
            Me.cmdSave.Enabled = False
            Me.cmdAbschließen.Enabled = False
        Catch ex As Exception
            ' Load errors are only logged, and the form still opens.
            LogHandler.LogError(GetType(FEigenkontrolledef), "Fehler beim Laden der Daten.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Laden der Grid Struktur
    ''' </summary>
    Private Sub LoadStruktur()
        Try
            ' Handlers elsewhere look columns up by name (colAutoID, colSortierung, colTermin*),
            ' and the bound fields ("terjan", "autoid", "Kontrollejahr") must match the columns
            ' returned by GetEigenkontrollenDef. Renaming either side breaks lookups or binding.
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colBrandID", "ID", "BrandbuchID", 20, 40, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colJahr", "Jahr", "jahr", 20, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colOberGrp", "Obergruppe", "obergruppenname", 20, 120, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colInhalt", "Inhalt", "Inhalt", 500, 180, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            dgEigenkontrolle.Columns("colInhalt").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colZiel", "Zielsetzung", "Zielsetzung", 500, 270, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            dgEigenkontrolle.Columns("colZiel").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colHinweis", "Hinweis", "Hinweis", 150, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            dgEigenkontrolle.Columns("colHinweis").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' The month columns share the "colTermin" prefix, which CellClick uses to recognise
            ' them.
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminJan", "Jan", "terjan", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminFeb", "Feb", "terFeb", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminMar", "Mar", "terMar", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminApr", "Apr", "terApr", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminMai", "Mai", "terMai", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminJun", "Jun", "terJun", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminJul", "Jul", "terJul", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminAug", "Aug", "terAug", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminSep", "Sep", "terSep", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminOkt", "Okt", "terOkt", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminNov", "Nov", "terNov", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.dgAddCheckBoxColumn(dgEigenkontrolle, "colTerminDez", "Dez", "terDez", 40, DataGridViewAutoSizeColumnsMode.ColumnHeader, True, True)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colSortierung", "Sort", "Sortierung", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colKontrolle", "Kontrolle", "Kontrollejahr", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' Holds the record key. The delete handler reads it to find, delete and clean up the
            ' Eigenkontrolle.
            ucBrandschutzbuch.AddTextboxColumnToDG(dgEigenkontrolle, "colAutoID", "Autoid Eigenkontrolle", "autoid", 20, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' LoadBerechtigung and CellContentClick refer to a column named colDelete, so the
            ' delete column must exist under that name.
            ucBrandschutzbuch.dgAddDeleteColumn(dgEigenkontrolle)

        Catch ex As Exception
            LogHandler.LogError(GetType(FEigenkontrolledef), "Fehler beim Laden der Struktur", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Laden der Normen
    ''' </summary>

    Private Sub LoadNorm()
        Try
            Dim dt As DataTable = Dblayer.GetNormenEigenkontrollen(m_ds)
            ' Adds a "keine Normeinschränkung" entry to the loaded norms, giving a choice that
            ' does not narrow the list.
            FMCommon.InsertLeerzeileToDatatable(dt, "autoid", "Norm", "keine Normeinschränkung")
            Me.cbNorm.DisplayMember = "Norm"
            Me.cbNorm.ValueMember = "autoid"
            ' DataSource is set after DisplayMember and ValueMember, so when the selection event
            ' runs Loadcombo, SelectedValue already holds the autoid.
            Me.cbNorm.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler beim Laden der Norm " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Norm Auswahlhaben Auswirkung auf die Comobobox der Obergruppen
    ''' </summary>
    Private Sub cbNorm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNorm.SelectedIndexChanged
        Loadcombo()
    End Sub
    ''' <summary>
    ''' Laden der Obergruppen
    ''' </summary>
    Private Sub Loadcombo()
        Try
            ' CInt on SelectedValue throws if the value is not numeric. The catch below then shows
            ' a message, and the Obergruppen combo keeps its old content.
            Dim dt As DataTable = Dblayer.GetBrandschutzObergruppen(m_ds, CInt(cbNorm.SelectedValue))
            Dim dr As DataRow = dt.NewRow
            ' The "Alle" row gets autoid -1 and is inserted at index 0, so it is the default
            ' choice. LoadDaten passes -1 on to GetEigenkontrollenDef.
            dr("autoid") = "-1"
            dr("Obergruppenname") = "Alle"
            dt.Rows.InsertAt(dr, 0)
            Me.cbObergruppen.DisplayMember = "Obergruppenname"
            Me.cbObergruppen.ValueMember = "autoid"
            ' Setting the data source raises the Obergruppen selection event and so reloads the
            ' grid. A norm change therefore refreshes both the combo and the grid.
            Me.cbObergruppen.DataSource = dt
        Catch ecxp As Exception
            MsgBox("Fehler beim Befüllen der Combo" & ecxp.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Laden der Daten
    ''' </summary>
    Private Sub LoadDaten()
        Try
            ' Rows are selected by Brand ID, chosen Obergruppe, year, rkv ID and chosen norm, read
            ' straight from the two combos.
            Dim dt As DataTable = Dblayer.GetEigenkontrollenDef(m_ds, m_BrandID, CInt(cbObergruppen.SelectedValue), m_jahr, m_rkvID, CInt(cbNorm.SelectedValue))
            '' Wenn Security Rounde 2 kommt
            If m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel > 100 AndAlso m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel <> 9999 Then
                ' Rows to drop are collected first and removed afterwards, because removing from
                ' dt.Rows while a For Each runs over it ends the enumeration with an exception.
                Dim liste As New ArrayList
                For Each dr As DataRow In dt.Rows
                    Dim pnr As String = DRARALIOSecurityProvider.CurrentUser.PNR
                    ' A row stays only if its "pnrs" text contains the current user's PNR. Removed
                    ' rows leave the table entirely, so Speichern never sees them.
                    If Dblayer.ContainsPnr(dr.Item("pnrs").ToString, pnr) = False Then
                        liste.Add(dr)
                    End If
                Next
                For Each [rem] As DataRow In liste
                    dt.Rows.Remove([rem])
                Next
            End If


            ' Replacing m_dt discards pending edits in the old table. This is why the child-dialog
            ' handlers call CheckIfSaved before they can trigger a reload.
            m_dt = dt
            DataGridViewServiceProvider.Fill(dgEigenkontrolle, m_dt)
            Me.tbtext.BackColor = Color.FromArgb(252, 185, 151)
        Catch ex As Exception
            MsgBox("Fehler beim Befüllen der Tabelle." & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Laden der Berechtigung
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            ' The template-add menu starts hidden, and each branch below may show it again.
            cmnuVorlagenAdd.Visible = False
            'Falls Groupelevel > 100 (RKVAdmin)
            If m_SecPolicyBrandschutzbuch.GroupLevel > 100 Then
                'Menüpunkte ausblenden
                If m_SecPolicyBrandschutzbuchVorlage.AllowWrite = True Then
                    ' Above level 100, template write rights decide the menu. Brandschutzbuch
                    ' write rights only decide read-only mode and the delete column.
                    cmnuVorlagenAdd.Visible = True
                End If

                If m_SecPolicyBrandschutzbuch.AllowWrite = False Then
                    dgEigenkontrolle.ReadOnly = True
                    dgEigenkontrolle.Columns("colDelete").Visible = False
                End If
            Else
                'Falls Groupelevel = 100 (RKVSupporter)

                If m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then
                    'write abfragen 
                    If m_SecPolicyBrandschutzbuch.AllowWrite = False Then
                        dgEigenkontrolle.ReadOnly = True
                        dgEigenkontrolle.Columns("colDelete").Visible = False
                    Else
                        ' At level 100 or below, write rights on Brandschutzbuch both show the
                        ' template menu and keep the grid editable.
                        cmnuVorlagenAdd.Visible = True
                    End If
                End If
            End If
            'Falls Groupelevel = 200 (RKVUser)
            If m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then
                ' Level 200 also satisfies the first branch, so menu and read-only rules above
                ' still apply. The grid and text box are then hidden, so such a user can only
                ' reach templates and buttons.
                Loaddaten()
                dgEigenkontrolle.Visible = False
                tbtext.Visible = False
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Berechtigung." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Laden der Daten, wenn eine andere Obergruppe ausewhählt wird
    ''' </summary>
    Private Sub cbObergruppen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbObergruppen.SelectedIndexChanged
        Loaddaten()
    End Sub
    ''' <summary>
    ''' Laden der Daten,wenn das Jahr geändert wird.
    ''' </summary>
    Private Sub tbjahr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LoadDaten()
    End Sub

    ''' <summary>
    ''' Löschen des Datensatzes
    ''' </summary>
    Private Sub dgEigenkontrolle_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgEigenkontrolle.CellContentClick
        Try
            ' A row index of -1 is a header click, and it is ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgEigenkontrolle.Columns(e.ColumnIndex).Name = "colDelete" Then

                    If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                        ' Looks for date entries recorded against this Eigenkontrolle. Deleting is
                        ' only allowed while there are none.
                        Dim sql As String = "select * from T_Brandschutzbuch_EigenkontrolleDatum where eigenkontrolleid=" & dgEigenkontrolle.Rows(e.RowIndex).Cells("colAutoID").Value
                        If m_ds.RunQuery(sql).Rows.Count = 0 Then
                            ' Cleanup runs in this order: the Eigenkontrolle itself, then its date
                            ' values in the FMTerminLayer, then its person assignments for this
                            ' rkv ID and year.
                            Dblayer.DeleteEigenkontrolle(m_ds, CInt(dgEigenkontrolle.Rows(e.RowIndex).Cells("colAutoID").Value))
                            Dim eigenkontrolleid As Integer = CInt(dgEigenkontrolle.Rows(e.RowIndex).Cells("colAutoID").Value)
                            ' Daten aus Bablayer lediglich als Referenz dienlich. Löschen erfolgt hier.
                            TORTERIO.BLL.FMTerminLayer.DeleteDateValues(m_ds, "BrandschutzBuch", "Eigenkontrolle%", eigenkontrolleid)
                            Dim sqldel As String = "delete from t_brandschutzbuch_eigenkontrollePerson" & vbNewLine
                            ' Single quotes are doubled so the rkv ID and year stay inside their
                            ' SQL string literals.
                            sqldel = sqldel & "where rkvid='" + Replace(m_rkvID, "'", "''") + "' and jahr='" + Replace(m_jahr, "'", "''") + "'"
                            sqldel = sqldel & "and EigenkontrolleID =" & eigenkontrolleID

                            ' At level 500 or higher, only the current user's own person
                            ' assignment is removed. For example, level 200 removes every person's
                            ' assignment for this Eigenkontrolle, while 500 removes just the
                            ' user's row.
                            If m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel > 100 AndAlso m_SecPolicyBSBEigenkontrolleMitPersonenzuweisung.GroupLevel >= 500 Then
                                sqldel = sqldel & "and pnr='" + Replace(DRARALIOSecurityProvider.CurrentUser.PNR, "'", "''") + "'"
                            End If

                            m_ds.ExcecuteNonQuery(sqldel)
                            ' The reload brings the grid in line with the database after the
                            ' delete.
                            LoadDaten()
                        Else
                            MsgBox("Dem Datensatz wurden bereits Werte hinzugefügt  " & vbNewLine & "Löschen nicht möglich.", MsgBoxStyle.Information)
                        End If


                    End If

                End If
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Löschen des Datensatzes", MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Speicher Button wird aktiv, wenn die Daten verändert wurden.
    ''' </summary>
    Private Sub dgEigenkontrolle_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgEigenkontrolle.CellValueChanged
        Try
            ' Any cell change marks the form as having unsaved data, which enables Save and
            ' Abschließen.
            Me.cmdSave.Enabled = True
            Me.cmdAbschließen.Enabled = True

        Catch ex As Exception
            LogHandler.LogError(GetType(FEigenkontrolledef), ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Month checkboxes are toggled directly in the bound row on click, so the value changes
    ''' without waiting for the grid to commit the cell edit.
    ''' </summary>
    Private Sub dgEigenkontrolle_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgEigenkontrolle.CellClick
        Try
            'Termin Checkboxen
            If Not dgEigenkontrolle.ReadOnly AndAlso dgEigenkontrolle.Columns(e.ColumnIndex).Name.ToLower.StartsWith("coltermin") Then
                Dim row As DataGridViewRow = dgEigenkontrolle.Rows(e.RowIndex)
                Dim drv As DataRowView = row.DataBoundItem
                If drv.Row.RowState = DataRowState.Unchanged Then
                    ' Makes sure the row counts as Modified, which is the only state Speichern
                    ' writes back.
                    drv.Row.SetModified()
                End If
                Dim key As String = dgEigenkontrolle.Columns(e.ColumnIndex).DataPropertyName
                ' DBNull counts as False. So DBNull becomes True, True becomes False, and False
                ' becomes True.
                drv(key) = Not (Not IsDBNull(drv(key)) AndAlso CBool(drv(key)))
                ' The value was changed in the data row, not through the cell, so the cell is
                ' repainted by hand.
                dgEigenkontrolle.InvalidateCell(e.ColumnIndex, e.RowIndex)
                ' Only Save is enabled here; Abschließen keeps its current state.
                Me.cmdSave.Enabled = True
            End If

        Catch ex As Exception
            LogHandler.LogError(GetType(ucEigenkontrolle), "Fehler", ex)
        End Try
    End Sub

    ''' <summary>
    ''' errechnen der Gridhöhe
    ''' </summary>
    Public Shared Function GetHoeheByCount(ByVal inhalt As Integer, ByVal ziel As Integer, ByVal hinweis As Integer) As Integer
        Try

            Dim ReturnHoehe As Integer = 0
            If ziel = 0 AndAlso hinweis = 0 AndAlso inhalt = 0 Then
                Return 0
            End If
            If inhalt > ziel Then
                If inhalt > hinweis Then
                    ReturnHoehe = inhalt
                Else
                    ReturnHoehe = hinweis
                End If
            Else
                If ziel > hinweis Then
                    ReturnHoehe = ziel
                Else
                    ReturnHoehe = hinweis
                End If
            End If
            Return ReturnHoehe
        Catch ex As Exception
            LogHandler.LogError(GetType(FEigenkontrolledef), ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Daten speichern
    ''' </summary>

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call Speichern()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' If the user answers No, the changes are dropped. Clearing cmdSave.Enabled stops
        ' FormClosing from blocking the close. After a failed save the form stays open.
        If cmdSave.Enabled Then
            If MsgBox("Daten wurden noch nicht gespeichert" & vbNewLine & "Wollen Sie vor dem Schließen speichern? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Call Speichern()
                If cmdSave.Enabled Then Exit Sub
            End If
        End If
        Me.cmdSave.Enabled = False
        Close()
    End Sub

    Private Sub cmdEditEigenkontrollen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditEigenkontrollen.Click
        ' Gives the user a chance to save first, because an OK from the dialog reloads the grid
        ' and discards pending edits.
        CheckIfSaved()
        Dim eigenkontrolle_form As New FEigenkontrollenBearbeiten(m_ds, m_rkvID, m_BrandID, m_jahr, VorlageOrEigenkontrolle.Eigenkontrolle)
        eigenkontrolle_form.Text = "Eigenkontrollen hinzufügen"
        If eigenkontrolle_form.ShowDialog() = DialogResult.OK Then
            LoadDaten()
            ' Even if the user later closes without saving again, the caller is told that data
            ' changed.
            m_DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' If the user answers No, the edits stay in the grid until the next reload replaces the table.
    ''' </summary>
    Private Sub CheckIfSaved()
        If cmdSave.Enabled Then
            If MsgBox("Achtung, bei dem geplanten Vorgang gehen nicht gespeicherte Daten verloren." & vbNewLine & "Wollen Sie die Daten speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Call Speichern()
            End If
        End If
    End Sub


    Private Sub Speichern()
        Try
            ' Only Modified rows are written. Rows in other states are not sent to the database.
            For Each row As DataRow In m_dt.Rows
                If row.RowState = DataRowState.Modified Then
                    Dblayer.UpdateEigenkontrolle(m_ds, row)
                    ' SaveTermine returns a Kontrolle year. It is stored in kontrollejahr and
                    ' copied into the row so the grid shows it without a reload.
                    Dim nkjahr As Integer = Dblayer.SaveTermine(m_ds, row)
                    Dim qry As String = ("update T_Brandschutzbuch_Eigenkontrolle set  kontrollejahr=" & nkjahr & " where autoid = ") & row("autoid")
                    m_ds.ExcecuteNonQuery(qry)
                    row("kontrolleJahr") = nkjahr
                End If
            Next
            ' AcceptChanges returns all rows to Unchanged, so they are not sent again on the next
            ' save. An exception skips this step and the button reset, so rows already written
            ' stay Modified and are written again on the next attempt.
            m_dt.AcceptChanges()
            Me.cmdSave.Enabled = False
            Me.cmdAbschließen.Enabled = False
            m_DialogResult = DialogResult.OK
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler beim Speichern der Eigenkontrollen.", ex)
        End Try

    End Sub

    Private Sub FEigenkontrolledef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Every way of closing, including the window's close box, is blocked while Save is
        ' enabled. cmdClose clears the flag when the user chooses to drop changes.
        If cmdSave.Enabled = True Then
            e.Cancel = True
            MsgBox("Daten wurden noch nicht gespeichert.", MsgBoxStyle.Information)
        End If
        ' The stored result is applied even when closing is cancelled.
        Me.DialogResult = m_DialogResult

    End Sub


    Private Sub cmnuVorlagenAdd_Click(sender As Object, e As EventArgs) Handles cmnuVorlagenAdd.Click
        Try
            ' Opens the editor in template mode. Its result is ignored and the grid is not
            ' reloaded.
            Dim FVorlage As New FEigenkontrollenBearbeiten(m_ds, m_rkvID, m_BrandID, m_jahr, VorlageOrEigenkontrolle.Vorlage)
            FVorlage.Text = "Vorlage für Eigenkontrollen hinzufügen"
            FVorlage.ShowDialog()
        Catch end_ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler beim Öffnen der Vorlagen " & end_ex.Message, end_ex)
        End Try

    End Sub

    Private Sub cmnuVorlageUebernehmen_Click(sender As Object, e As EventArgs) Handles cmnuVorlageUebernehmen.Click
        Try
            ' The same save prompt as before editing runs here, since an OK from FVorlagen reloads
            ' the grid.
            CheckIfSaved()
            Dim fvorlagen As New FVorlagen(m_ds, m_rkvID, m_jahr, m_uid, m_BrandID)
            fvorlagen.ShowDialog()
            If fvorlagen.DialogResult = DialogResult.OK Then
                LoadDaten()
                m_DialogResult = DialogResult.OK
            End If
        Catch end_ex As Exception
            LogHandler.LogError(GetType(FEigenkontrolledef), "Fehler beim Öffnen der Vorlage", end_ex)
        End Try
    End Sub

    Private Sub cmdVorlagen_Click(sender As Object, e As EventArgs) Handles cmdVorlagen.Click
        Try
            ' Shows the template context menu 10 pixels right and down from the button's top-left
            ' corner. The cast requires the sender to be a Control.
            Me.cmsVorlagen.Show(CType(sender, Control), 10, 10)


        Catch end_ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler " & end_ex.Message, end_ex)
        End Try

    End Sub

    Private Sub dgEigenkontrolle_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgEigenkontrolle.CellValidating
        Try
            If dgEigenkontrolle.Columns(e.ColumnIndex).Name = "colSortierung" Then
                Dim s As String
        
                s = CStr(e.FormattedValue)

                ' Check if the value is numeric.
                Dim i As UInt16 = 1
                ' UInt16 accepts only whole numbers from 0 to 65535. For example, "12" passes,
                ' while "-1", "3.5", "70000" and an empty cell are rejected. Cancelling keeps the
                ' user in the cell until the value is valid.
                If Not UInt16.TryParse(s, i) Then
                    e.Cancel = True
                    MsgBox("Bitte geben Sie eine gültige Sortierungsnummer ein (Ganzzahl).", MsgBoxStyle.Information)
                End If

            End If

        Catch end_ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler beim Überprüfen der Sortierungsspalte." & vbNewLine & end_ex.Message, end_ex)
        End Try

    End Sub

    ''' <summary>
    ''' Alle auswählen der Checkboxen
    ''' </summary>
    Private Sub AlleAuswählenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleAuswählenToolStripMenuItem.Click
        Try
            ' Sets all twelve months in every row.
            AlleSelDeselktieren(True)

        Catch end_ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler " & end_ex.Message, end_ex)
        End Try

    End Sub


    Private Sub KeineAuswaehlenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeineAuswählenToolStripMenuItem.Click
        Try

            ' Clears all twelve months in every row.
            AlleSelDeselktieren(False)

        Catch end_ex As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler " & end_ex.Message, end_ex)
        End Try

    End Sub

    Private Sub AlleMonateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleMonateToolStripMenuItem.Click
        Try
            ' Does the same as selecting all: every month in every row is set.
            AlleSelDeselktieren(True)
        Catch enx As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler " & enx.Message, enx)
        End Try

    End Sub

    Private Sub QuartalswiseAuswahlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuartalswiseAuswahlToolStripMenuItem.Click
        Try
            ' Sets January, April, July and October in each row and leaves the other months
            ' unchanged, so earlier ticks remain.
            For Each row As DataGridViewRow In dgEigenkontrolle.Rows
                row.Cells("colTerminJan").Value = True
                row.Cells("colTerminApr").Value = True
                row.Cells("colTerminJul").Value = True
                row.Cells("colTerminOkt").Value = True
            Next

        Catch enx As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler " & enx.Message, enx)
        End Try

    End Sub

    Private Sub HalbjaehrlicheAuswahlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HalbjährlicheAuswahlToolStripMenuItem.Click
        Try
            ' Sets January and July in each row and leaves the other months unchanged.
            For Each row As DataGridViewRow In dgEigenkontrolle.Rows
                row.Cells("colTerminJan").Value = True
                row.Cells("colTerminJul").Value = True
            Next

        Catch enx As Exception
            LogHandler.ShowError(GetType(FEigenkontrolledef), "Fehler " & enx.Message, enx)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the same value into all twelve month cells of each row. Setting a cell's Value raises
    ''' CellValueChanged, which enables Save and Abschließen.
    ''' </summary>
    Private Sub AlleSelDeselktieren(Sel As Boolean)
        For Each row As DataGridViewRow In dgEigenkontrolle.Rows
            row.Cells("colTerminJan").Value = Sel
            row.Cells("colTerminFeb").Value = Sel
            row.Cells("colTerminMar").Value = Sel
            row.Cells("colTerminApr").Value = Sel
            row.Cells("colTerminMai").Value = Sel
            row.Cells("colTerminJun").Value = Sel
            row.Cells("colTerminJul").Value = Sel
            row.Cells("colTerminAug").Value = Sel
            row.Cells("colTerminSep").Value = Sel
            row.Cells("colTerminOkt").Value = Sel
            row.Cells("colTerminNov").Value = Sel
            row.Cells("colTerminDez").Value = Sel
        Next

    End Sub

End Class
