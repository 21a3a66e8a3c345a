' A user control that lists the event dates stored for one rkvid and year, and lets the user add,
' edit and delete them and open the template administration dialogs. Load builds the grid columns,
' fills them from the database and then applies permissions. That order matters because the
' permission step looks up the colDelete column by name. Every change re-runs LoadDaten, which
' queries again and rebinds the grid. The close button only raises VeranstaltungsbuchEnde, so
' removing the control is left to whoever handles that event.
Imports TORTERIO

Public Class ucVeranstaltungsbuch
    Private m_ds As XMLStructure.TORTERIODataSource
    ''' <summary>
    ''' Holds the table from the latest LoadDaten call and is replaced on every reload.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' The rkvid and year filter the query and are passed on to the insert call and the edit
    ''' dialog.
    ''' </summary>
    Private m_rkvid As String
    Private m_jahr As String
    Private m_PluginManager As PlugInLib.PlugInManager
    Private m_SecPol As DRARALIOSecurityPolicy

    Public Event VeranstaltungsbuchEnde(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New(ByVal ds As XMLStructure.TORTERIODataSource, _
                   ByVal RKVID As String, _
                   ByVal Jahr As String, _
                   ByVal pluginmanager As PlugInLib.PlugInManager, _
                   ByVal secPol As DRARALIOSecurityPolicy)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_rkvid = RKVID
        m_jahr = Jahr
        m_PluginManager = pluginmanager
        m_SecPol = secPol

        ' Without this, binding a DataTable would add a column for every table field, not just the
        ' ones LoadStruktur defines.
        dgDaten.AutoGenerateColumns = False
    End Sub

    Private Sub ucVeranstaltungsbuch_Load(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
            Handles Me.Load
        ' Each step catches and logs its own errors, so a failure in one step does not stop the
        ' next from running.
        Try
            Call LoadStruktur()
            Call LoadDaten()
            Call LoadBerechtigung()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), "Fehler beim Laden " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadStruktur()
        Try
            With dgDaten
                ' The data property names must match the query's column names; autoid is read back
                ' from the bound row to identify the record.
                BLL.FMCommon.AddTextboxColumnToDG(dgDaten, "colAutoID", "ID", "autoid", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                BLL.FMCommon.AddTextboxColumnToDG(dgDaten, "colrkvid", "RKV-ID", "rkvid", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                ' Date is a link column, and clicking it opens the same edit dialog as the edit
                ' column.
                BLL.FMCommon.AddLinkColumnToDG(dgDaten, "colDatum", "Datum", "Datum", 150, DataGridViewAutoSizeColumnsMode.Fill, True, True)
                ' The click handler and LoadBerechtigung look up the columns added here by the
                ' names colEdit and colDelete.
                BLL.FMCommon.AddEditColumnToDG(dgDaten)
                BLL.FMCommon.AddDeleteColumnToDG(dgDaten)

            End With


        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            Dim strSql As String
            ' Single quotes are doubled before concatenation, so a value such as O'Neil becomes
            ' O''Neil inside the SQL literal; the newest dates are listed first.
            strSql = "select * from T_Brandschutzbuch_VB_Datum " & _
                     "where rkvid='" & Replace(m_rkvid, "'", "''") & "' and jahr='" & Replace(m_jahr, "'", "''") & "' order by datum desc"
            m_dt = m_ds.RunQuery(strSql)

            dgDaten.DataSource = m_dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadBerechtigung()
        Try


            ' Adding a date depends only on write permission.
            If m_SecPol.AllowWrite Then
                cmdAddDatum.Enabled = True
            Else
                cmdAddDatum.Enabled = False
            End If

            ' Deleting and the admin menu need both conditions. For example, GroupLevel 100 with
            ' write permission shows them, while 101, or no write permission, hides them.
            If m_SecPol.GroupLevel <= 100 AndAlso m_SecPol.AllowWrite Then
                dgDaten.Columns("colDelete").Visible = True
                cmsVerwaltung.Enabled = True

            Else
                dgDaten.Columns("colDelete").Visible = False
                cmsVerwaltung.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), " " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgDaten_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDaten.CellContentClick
        Try
            ' Index -1 means a header cell, which has no bound row.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim selDRow As System.Data.DataRowView
                ' The bound item is a DataRowView because the grid's DataSource is a DataTable.
                selDRow = dgDaten.Rows(e.RowIndex).DataBoundItem
                If dgDaten.Columns(e.ColumnIndex).Name = "colEdit" OrElse _
                    dgDaten.Columns(e.ColumnIndex).Name = "colDatum" Then
                    ' The dialog receives the clicked row's autoid, and the grid is reloaded after
                    ' it closes whatever the dialog result.
                    Using dlg As New FVBEingabe(m_ds, m_jahr, m_rkvid, CInt(selDRow.Item("autoid")), m_PluginManager, m_SecPol)
                        With dlg
                            .StartPosition = FormStartPosition.CenterParent
                            .Icon = BRSMain.DialogIcon
                            .ShowDialog()
                        End With
                    End Using
                    Call LoadDaten()
                ElseIf dgDaten.Columns(e.ColumnIndex).Name = "colDelete" Then
                    ' This confirmation covers every performance under the date, not just the row.
                    If MsgBox("Wollen Sie wirklich alle Vorstellungen zu diesem Datum löschen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The message and reload happen only when the delete returns True; False
                        ' is ignored silently.
                        If Dblayer.DeleteVeranstaltungsbuchDatum(m_ds, CInt(selDRow("autoid"))) Then
                            MsgBox("Datum erfolgreich gelöscht", MsgBoxStyle.Information)
                            Call LoadDaten()
                        End If
                    End If

                End If

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        RaiseEvent VeranstaltungsbuchEnde(Me, New System.EventArgs)
    End Sub

    Private Sub cmdAddDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDatum.Click
        Try
            If MsgBox("Wollen Sie wirklich ein neues Datum hinzufügen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The picker value is turned into a string and parsed back with CDate, so it
                ' passes through the current culture's date format.
                Call Dblayer.InsertVeranstaltungsbuchDatum(m_ds, CDate(dtp1.Value.ToString), m_jahr, m_rkvid)
                Call LoadDaten()
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), "Fehler  " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Left empty because the menu is opened from the MouseClick handler instead.
    ''' </summary>
    Private Sub cmdVerwaltung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerwaltung.Click

    End Sub

    Private Sub cmnuMitarbeiterpool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMitarbeiterpool.Click
        Try
            ' All three menu items open the same dialog with a different template type, and only
            ' this one catches its errors.
            Using dlg As New VB_Verwaltung(m_ds, EnumVorlagenArt.MitarbeiterPool)
                With dlg
                    .Icon = BRSMain.DialogIcon
                    .StartPosition = FormStartPosition.CenterParent
                    .ShowDialog()
                End With
            End Using
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), "Fehler beim Öffnen des Fensters " & vbCrLf & ex.Message, ex)
        End Try


    End Sub

    Private Sub cmnuEingabeArzt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEingabeArzt.Click
        ' There is no Try here, so exceptions propagate to the caller.
        Using dlg As New VB_Verwaltung(m_ds, EnumVorlagenArt.Arzt)
            With dlg
                .Icon = BRSMain.DialogIcon
                .StartPosition = FormStartPosition.CenterParent
                .ShowDialog()
            End With
        End Using
    End Sub

    Private Sub cmnuEingabeJurist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEingabeJurist.Click
        Using dlg As New VB_Verwaltung(m_ds, EnumVorlagenArt.Jurist)
            With dlg
                .Icon = BRSMain.DialogIcon
                .StartPosition = FormStartPosition.CenterParent
                .ShowDialog()
            End With
        End Using
    End Sub

    Private Sub cmdVerwaltung_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdVerwaltung.MouseClick
        Try
            ' The menu appears at the click position relative to the button, and it is disabled
            ' unless LoadBerechtigung enabled it.
            cmsVerwaltung.Show(cmdVerwaltung, e.X, e.Y)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucVeranstaltungsbuch), " " & vbCrLf & ex.Message, ex)
        End Try
    End Sub
End Class
