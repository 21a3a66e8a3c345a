Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Persons
Imports TORTERIO.XMLStructure

''' <summary>
''' Form for editing the ";"-separated person-number lists kept in T_Brandschutzbuch_VB_Vorlagen
''' rows. The mode passed in chooses which list is edited: a staff template picked in the combo, or
''' the fixed physicians' or lawyers' list. Changes stay in the grid's DataTable until Speichern
''' writes them back.
''' </summary>
Public Class VB_Verwaltung

    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Holds the table from the last LoadDaten. After AddPNR_Click the grid is bound to a copy
    ''' instead, so this field and the grid's DataSource can differ.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' Decides which rows LoadDaten reads and Speichern writes, and whether LoadBerechtigung
    ''' disables the template controls.
    ''' </summary>
    Private m_EnumVorlagenArt As EnumVorlagenArt

    Public Sub New(ds As TORTERIODataSource, EnumVorlagenArt As EnumVorlagenArt)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ds = ds
        m_EnumVorlagenArt = EnumVorlagenArt
        ' Columns come only from LoadStruktur. Without this line, binding would add the query's
        ' PNR and IDENT fields a second time.
        dgDaten.AutoGenerateColumns = False
    End Sub

    Private Sub VB_Verwaltung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadStruktur()
            LoadCombo()
            LoadBerechtigung()
            ' The physicians' and lawyers' lists do not hang on the template combo, whose change loads the staff lists.
            If m_EnumVorlagenArt <> EnumVorlagenArt.MitarbeiterPool Then LoadDaten()

        Catch ex As Exception
            LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Laden " + ex.Message, ex)
        End Try

    End Sub


    Private Sub LoadCombo()
        Try
            ' DataSource is set last, so DisplayMember and ValueMember already apply when the
            ' items appear and when the resulting selection change calls LoadDaten.
            Dim dtVorlagen = Dblayer.GetVorlagenMitarbeiter(m_ds)
            cmbVorlagen.DisplayMember = "vorlagenname"
            cmbVorlagen.ValueMember = "autoid"
            cmbVorlagen.DataSource = dtVorlagen

        Catch ex As Exception
            LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Befüllen der Combo " & vbNewLine & ex.Message, ex)

        End Try
    End Sub

    Private Sub LoadBerechtigung()
        Try
            ' The physicians' and lawyers' lists are single fixed rows, so choosing, adding or
            ' deleting templates is locked in those modes. The grid, adding persons and saving
            ' stay usable.
            If m_EnumVorlagenArt <> EnumVorlagenArt.MitarbeiterPool Then
                cmbVorlagen.Enabled = False
                tbVorlageAdd.Enabled = False
                cmdAddVorlage.Enabled = False
                cmdDelete.Enabled = False
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler in der Berechtigung " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadStruktur()
        Try
            ' Fixed-width PNR column followed by an Ident column that fills the remaining grid
            ' width. Both are bound to the PNR and IDENT fields returned by LoadDaten.
            FMCommon.AddTextboxColumnToDG(dgDaten, "colPNR", "PNR", "pnr", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgDaten, "colIdent", "Ident", "Ident", 10, 150, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            ' dgDaten_CellContentClick reacts only to a column named colDelete.
            FMCommon.AddDeleteColumnToDG(dgDaten)
        Catch ex As Exception
            LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            ' Each branch splits the stored PNR field at ";" through spSplitString, giving one
            ' grid row per number. For example, "100;200" yields two rows. The left join keeps
            ' numbers that match no person, and their IDENT is then empty.
            Dim SQL As String = ""
            If m_EnumVorlagenArt = EnumVorlagenArt.MitarbeiterPool Then
                SQL += "select  split.PNR,pers.IDENT" & vbNewLine
                SQL += "from T_Brandschutzbuch_VB_Vorlagen" & vbNewLine
                SQL += " cross apply dbo.spSplitString(pnr,';') as split" & vbNewLine
                SQL += " left join t_fms_person pers on pers.PNR = split.pnr" & vbNewLine
                ' The staff query leaves out the two fixed list rows so they cannot be edited as
                ' templates. Doubling quotes keeps the autoid inside its literal. With no
                ' selection, the & "" turns the value into an empty string.
                SQL &= " where Vorlagenname not in ('PNR_Arzt','PNR_Jurist') and T_Brandschutzbuch_VB_Vorlagen.autoid='" & CStr(cmbVorlagen.SelectedValue & "").Replace("'", "''") & "'" & vbNewLine
            ElseIf m_EnumVorlagenArt = EnumVorlagenArt.Arzt Then
                ' The heading text is changed only in the Arzt and Jurist modes.
                lbUeberschrift.Text = "Bearbeitung für die Liste - Arzt"
                SQL += "select  split.PNR,pers.IDENT" & vbNewLine
                SQL += "from T_Brandschutzbuch_VB_Vorlagen" & vbNewLine
                SQL += " cross apply dbo.spSplitString(pnr,';') as split" & vbNewLine
                SQL += " left join t_fms_person pers on pers.PNR = split.pnr" & vbNewLine
                SQL &= " where Vorlagenname ='PNR_Arzt'" & vbNewLine
            ElseIf m_EnumVorlagenArt = EnumVorlagenArt.Jurist Then
                lbUeberschrift.Text = "Bearbeitung für die Liste - Jurist"
                SQL += "select  split.PNR,pers.IDENT" & vbNewLine
                SQL += "from T_Brandschutzbuch_VB_Vorlagen" & vbNewLine
                SQL += " cross apply dbo.spSplitString(pnr,';') as split" & vbNewLine
                SQL += " left join t_fms_person pers on pers.PNR = split.pnr" & vbNewLine
                SQL &= " where Vorlagenname ='PNR_Jurist'" & vbNewLine
            End If


            m_dt = m_ds.RunQuery(SQL)
            ' Rebinding replaces the grid's table, so unsaved additions and removals are lost.
            dgDaten.DataSource = m_dt


        Catch ex As Exception
            LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgDaten_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDaten.CellContentClick
        Try
            ' Header cells report index -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgDaten.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie die Person löschen?" & vbNewLine & "Wird erst mit nach dem Speichern tatsächlich gelöscht", vbQuestion + vbYesNo) = vbYes Then
                        Dim panel As DataGridViewRow = dgDaten.Rows(e.RowIndex)
                        ' Removing a bound row deletes its DataRow in the table. Speichern skips
                        ' rows in the Deleted state, so the person disappears from storage only on
                        ' save.
                        dgDaten.Rows.Remove(panel)

                        cmdSave.Enabled = True
                    End If

                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgDaten_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgDaten.CellValueChanged
        ' cmdSave.Enabled serves as the unsaved-changes flag that cmdClose_Click checks.
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If cmdSave.Enabled = True Then
            If MsgBox("Daten wurden noch nicht gespeichert." & vbNewLine & "Wollen Sie die Daten vorher speichern?", vbQuestion + vbYesNo) = vbYes Then
                ' The form closes even if Speichern fails, because Speichern only shows its error.
                Call Speichern()
                Me.Close()
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Call Speichern()
    End Sub

    Private Sub AddPNR_Click(sender As Object, e As EventArgs) Handles AddPNR.Click
        Try
            ' The selector hands back the chosen numbers as one ";"-separated string.
            Dim PNRSelector = New PersonSelector("", 10, m_ds, PersonSelector.FormContent.PNROnly, PersonSelector.FormInitialState.NameSearch,
                                            PersonSelector.ExternalActions.FullVisibilityForTandFMPersons, Nothing)
            If PNRSelector.ShowSelector(Nothing) = DialogResult.OK Then
                Dim NewPNRs = PNRSelector.PNRs.ToString.Split(";"c)

                ' The grid is always bound to a DataTable here, because LoadDaten and this method
                ' both bind one.
                Dim DTPnrs As DataTable = dgDaten.DataSource
                Dim DTPnrsNeu As New DataTable

                'Aktueller Datatable kopieren
                DTPnrsNeu = DTPnrs.Copy


                For Each PNR As String In NewPNRs
                    ' A trailing ";" leaves empty entries. For example, "100;200;" gives "100",
                    ' "200" and "", and only two rows are added.
                    If PNR <> String.Empty Then
                        'Neue PNR in neuen DT laden

                        Dim row = DTPnrsNeu.NewRow
                        row("PNR") = PNR
                        row("IDENT") = FMCommon.GetIdentFromPNR(m_ds, PNR)

                        DTPnrsNeu.Rows.Add(row)

                        ' New rows are in the Added state, so Speichern includes them.
                        cmdSave.Enabled = True
                    End If
                Next


                dgDaten.DataSource = DTPnrsNeu
            End If


        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Hinzufügen einer Person " & vbNewLine & ex.Message, ex)

        End Try
    End Sub

    Private Sub cmbVorlagen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbVorlagen.SelectedIndexChanged
        ' Fires on every selection change, including the one caused by binding in LoadCombo. Each
        ' reload discards unsaved grid edits.
        LoadDaten()
    End Sub

    Private Sub cmdAddVorlage_Click(sender As Object, e As EventArgs) Handles cmdAddVorlage.Click
        Try
            If MsgBox("Wollen Sie wirklich eine neue Vorlage hinzufügen?", vbQuestion + vbYesNo) = vbYes Then
                If tbVorlageAdd.Text.ToString <> String.Empty Then

                    ' On success the combo is refilled and the new name is selected by its text.
                    ' That selection change loads the new template's list, which is still empty.
                    If DBLayer.InsertVorlagennamen(m_ds, tbVorlageAdd.Text.ToString) = True Then
                        Call LoadCombo()
                        cmbVorlagen.Text = tbVorlageAdd.Text
                        tbVorlageAdd.Text = ""
                    End If
                Else
                    MsgBox("Bitte geben Sie einen Vorlagennamen ein", vbQuestion + vbYesNo)

                End If
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Hinzufügen einer Vorlage " & vbNewLine & ex.Message, ex)

        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Wollen Sie die ausgewählte Vorlage wirklich löschen", vbQuestion + vbYesNo) = vbYes Then
                ' With no selection, CInt turns Nothing into 0.
                Dim iID As Integer = CInt(cmbVorlagen.SelectedValue)
                If DBLayer.DeleteVorlageVeranstaltungsbuch(m_ds, iID) = True Then
                    MsgBox("Löschen war erfolgreich", vbInformation)
                    ' Refilling the combo selects another entry, and its list is then loaded into
                    ' the grid.
                    Call LoadCombo()
                End If
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Löschen einer Vorlage  " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the persons left in the grid back as the ";"-list of the chosen staff template, or of the
    ''' physicians' or lawyers' list.
    ''' </summary>
    Private Sub Speichern()
        Try
            Dim pnrs As New List(Of String)
            ' Numbers are joined in grid order, skipping deleted rows and blank numbers. For
            ' example, rows 100, a removed 200 and 300 are saved as "100;300".
            For Each row As DataRow In CType(dgDaten.DataSource, DataTable).Rows
                If row.RowState <> DataRowState.Deleted AndAlso row("PNR").ToString <> String.Empty Then pnrs.Add(row("PNR").ToString)
            Next
            Dim ok As Boolean
            If m_EnumVorlagenArt = EnumVorlagenArt.MitarbeiterPool Then
                ' A staff template is updated by its autoid. The fixed lists are updated by their
                ' row name.
                ok = Dblayer.UpdatePersonenZuEinerVorlage(m_ds, String.Join(";", pnrs), CInt(cmbVorlagen.SelectedValue))
            Else
                ' The physicians' and lawyers' lists are rows of their own, made when first saved.
                Dim liste As String = If(m_EnumVorlagenArt = EnumVorlagenArt.Arzt, "PNR_Arzt", "PNR_Jurist")
                ' The count query passes the list name as the @name parameter.
                If CInt(m_ds.GetValue("select count(*) from T_Brandschutzbuch_VB_Vorlagen where Vorlagenname = @name", m_ds.GetNewParameter("@name", liste))) = 0 Then Dblayer.InsertVorlagennamen(m_ds, liste)
                ok = Dblayer.UpdatePersonenZuEinerVorlage(m_ds, String.Join(";", pnrs), liste)
            End If
            ' Only a successful save clears the unsaved flag and reloads the grid from the
            ' database, which also refreshes IDENT values and row states. On failure the edits
            ' stay in the grid, and closing still asks whether to save.
            If ok Then
                cmdSave.Enabled = False
                LoadDaten()
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(VB_Verwaltung), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub
End Class
