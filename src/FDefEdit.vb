' Shows the definition rows from Dblayer in a grid for editing, adding and deleting, and opens an
' Abgleich dialog or a document dialog for a single row. On load, the columns are built first and
' then the table is bound; the same DataTable is kept in m_dt so Speichern can walk its changed
' rows. Any committed cell edit enables cmdSave, which serves as the unsaved-changes flag checked
' before the Abgleich dialog and on close. Speichern clears that flag only when every modified row
' had a Brandnr and was written. Adding and deleting go straight to the database and then rebind
' the grid.
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.PropertyService

Public Class FDefEdit
    ''' <summary>
    ''' Passed to every Dblayer call and to both child dialogs.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' The table currently bound to the grid; Speichern reads RowState from it, so it must stay the
    ''' same instance as the grid's DataSource. It is replaced on every successful LoadDaten.
    ''' </summary>
    Private m_dt As DataTable
    Private m_PluginManager As TORTERIO.PlugInLib.PlugInManager
    Public Sub New(ds As TORTERIODataSource, pluginmanager As PlugInManager)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.dgDefinitionen.AutoGenerateColumns = False

        m_ds = ds
        m_PluginManager = pluginmanager
    End Sub
    Private Sub FDefEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Columns must exist before binding, because AutoGenerateColumns is off; binding first
        ' would show no data columns.
        loadStruktur()
        LoadDaten()
    End Sub
    Private Sub loadStruktur()
        Try
            ' The autoid column is looked up later as "colAutoid"; DataGridView column-name lookup
            ' ignores case, so the different casing still finds it.
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDefinitionen, "colAutoID", "AutoiD", "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDefinitionen, "colSortierung", "Sortierung", "sortierung", 10, 80, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDefinitionen, "colBrandEintrag", "Brandeintrag", "brandeintrag", 50, 180, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDefinitionen, "colBrandNr", "Brandnr.", "brandnr", 50, 80, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDefinitionen, "colBrandtyp", "Typ", "brandtyp", 150, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' This combo column binds to the same brandtyp field as colBrandtyp. Because
            ' DisplayMember and ValueMember are both brandtyp, the value stored in the row is the
            ' text shown in the list.
            Dim newColumn As New DataGridViewComboBoxColumn
            Dim dt_typen As DataTable = Dblayer.GetBrandschutzbuchTypen(m_ds)
            newColumn.Name = "colTypen"
            newColumn.HeaderText = "Typ"

            newColumn.DisplayMember = "brandtyp"
            newColumn.ValueMember = "brandtyp"
            newColumn.DataPropertyName = "brandtyp"
            newColumn.Width = "100"
            newColumn.DataSource = dt_typen
            newColumn.SortMode = DataGridViewColumnSortMode.Automatic
            Me.dgDefinitionen.Columns.Add(newColumn)

            ucBrandschutzbuch.AddTextboxColumnToDG(dgDefinitionen, "colDokAnzahl", "DokAnz", "docanzahl", 10, 80, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDefinitionen, "colLink", "Link", "link", 300, 180, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' CellClick opens the document dialog for clicks in this column.
            BLL.FMCommon.AddLinkColumnToDG(Me.dgDefinitionen, "colDokument", "", "dokumente", 80, DataGridViewAutoSizeColumnsMode.None, False, True)
            ' CellClick's delete branch matches a column named colDelete.
            ucBrandschutzbuch.dgAddDeleteColumn(dgDefinitionen)
            ' Clicks in this image column open the Abgleich dialog for the row.
            Dim btn As New DataGridViewImageColumn
            btn.Name = "colImg"
            btn.HeaderText = "Abgleich"
            btn.Width = 70
            btn.Image = My.Resources.verschieben
            btn.DataPropertyName = "auotid"
            Me.dgDefinitionen.Columns.Add(btn)

        Catch ex As Exception
            ' On failure, the grid keeps whatever columns were added before the exception.
            TORTERIO.LogHandler.LogError(GetType(FDefEdit), "Fehler beim Laden der Struktur", ex)
        End Try
    End Sub
    Private Sub LoadDaten()
        Try

            ' Rebinding drops pending grid edits. If the load throws, the grid and m_dt both keep
            ' the previous table.
            Dim dt As DataTable = Dblayer.GetBrandschutzbuchDef(m_ds)
            Me.dgDefinitionen.DataSource = dt
            m_dt = dt
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FDefEdit), "Fehler beim Laden der Daten", ex)
        End Try
    End Sub
    Private Sub dgDefinitionen_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDefinitionen.CellClick
        Try
            ' Header clicks report -1 as the row or column index.
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                Exit Sub
            End If

            If Me.dgDefinitionen.Columns(e.ColumnIndex).Name = "colDelete" Then
                If MsgBox("Wollen Sie wirklich die Definition löschen?" & vbCrLf & "Bereits eingegebenen Daten werden nicht gelöscht." & vbCrLf & "Es wird NUR die Definition gelöscht.", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The row is deleted by autoid at once. The reload then replaces m_dt, so
                    ' unsaved edits in other rows are gone from the table.
                    Dblayer.DeleteBrandschutzbuchDefByAutoid(Me.m_ds, CInt(Me.dgDefinitionen.Rows(e.RowIndex).Cells("colAutoid").Value))
                    LoadDaten()
                End If
            ElseIf Me.dgDefinitionen.Columns(e.ColumnIndex).Name = "colImg" Then
                ' Answering No, or a save that stops on a missing Brandnr, still opens the dialog
                ' with the unsaved grid values.
                If cmdSave.Enabled = True Then
                    Dim msg As MsgBoxResult = MsgBox("Änderungen wurden noch nicht gespeichert!" & vbCrLf & "Wollen Sie vorher speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Speichern ?")
                    If msg = MsgBoxResult.Yes Then
                        Speichern()
                    End If
                End If
                Dim abg As New fDefAbgleich(m_ds, CInt(Me.dgDefinitionen.Rows(e.RowIndex).Cells("colAutoid").Value), CStr(Me.dgDefinitionen.Rows(e.RowIndex).Cells("colBrandeintrag").Value))
                abg.StartPosition = FormStartPosition.CenterParent
                abg.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                abg.Dispose()
            ElseIf Me.dgDefinitionen.Columns(e.ColumnIndex).Name = "colDokument" Then
                Dim drv As DataRowView
                drv = CType(Me.dgDefinitionen.Rows(e.RowIndex).DataBoundItem, DataRowView)
                ' The autoid is read from the bound row, not from the grid cell. It builds the
                ' document key and subfolder, e.g. autoid 12 gives "Brandschutzbuchdef-12" and the
                ' folder ordnername\12.
                Dim autoidstr As String = CType(drv.Item("autoid"), String)
                Dim ordnername As String = TORTERIO.PropertyService.Get(Of String)("RKVView.Brandschutz.AllgemeineDokumente", "D:\Temp\AllgemeineDokumente\Brandschutz\Brandschutzbuchdef")
                ' The AllowWrite value of the policy inherited for "Brandschutz" is handed to
                ' FDoc.
                Dim secpolicy As DRARALIOSecurity.DRARALIOSecurityPolicy = DRARALIOSecurity.DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")

                Dim d As BLL.DRARALIO.FDoc = New BLL.DRARALIO.FDoc(m_ds, m_PluginManager, ucBrandschutzbuch.m_DocCatID, ucBrandschutzbuch.m_DocWID, "Brandschutzbuchdef-" & autoidstr, secpolicy.AllowWrite, System.IO.Path.Combine(ordnername, autoidstr))
                ' The document server settings are copied from the shared DocServer settings
                ' before the dialog is shown.
                d.DocServerPath = DocServerLib.DocServer.SettingDocServerPath
                d.DocServerVerifyPath = DocServerLib.DocServer.SettingDocServerVerifyPath
                d.DocServerTimeOut = DocServerLib.DocServer.SettingDocServerTimeOut
                d.DocServerUse = DocServerLib.DocServer.SettingUseDocServer
                ' Built with the same key as FDoc and the current year.
                Dim dokLaufzeit As New BLL.Dokumentenlaufzeit(m_ds, True, CInt(drv.Item("autoid")), "Brandschutzbuchdef-" & autoidstr, "Brandschutz", "Brandschutzbuch", Now.Year, True)
                d.DokLaufzeit = dokLaufzeit
                d.ShowDialog()
                d.Dispose()

            End If
        Catch ex As Exception
            ' A failure in any branch is logged and also shown to the user.
            TORTERIO.LogHandler.LogError(GetType(FDefEdit), ex.Message, ex)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub dgDefinitionen_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgDefinitionen.CellValueChanged
        ' Fires when an edited value is committed; this is the only place that sets the unsaved
        ' flag.
        cmdSave.Enabled = True
    End Sub

    Private Sub dgDefinitionen_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgDefinitionen.CellValidating
        Try

            ' Only Sortierung and DokAnzahl are checked. IsNumeric rejects empty text, so "" fails
            ' and "3" passes. Setting e.Cancel keeps the user in the cell.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim row As DataGridViewRow = Me.dgDefinitionen.Rows(e.RowIndex)
                Select Case Me.dgDefinitionen.Columns(e.ColumnIndex).Name
                    Case "colSortierung"
                        If Not IsNumeric(e.FormattedValue) Then
                            MsgBox("Sortierung muss Numerisch sein", MsgBoxStyle.Exclamation)
                            e.Cancel = True
                        End If
                    Case "colDokAnzahl"
                        If Not IsNumeric(e.FormattedValue) Then
                            MsgBox("Dokumentanzahl muss Numerisch sein", MsgBoxStyle.Exclamation)
                            e.Cancel = True
                        End If
                End Select

            End If
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FDefEdit), ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' Only the text from tbBrandeintrag is passed; the new row appears after the reload.
            Dblayer.InsertBrandschutzbuchDef(Me.m_ds, tbBrandeintrag.Text)
            MsgBox("Speichern erfolgreich.", MsgBoxStyle.Information)
            LoadDaten()
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FDefEdit), "Fehler beim Hinzufügen der Definition.", ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If cmdSave.Enabled = True Then
            Dim msg As MsgBoxResult = MsgBox("Änderungen wurden noch nicht gespeichert." & vbCrLf & "Wollen Sie die Änderungen speichern?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If msg = MsgBoxResult.Yes Then
                ' Speichern catches and logs its own errors. The form stays open while changes
                ' remain unsaved.
                Speichern()
                If Not cmdSave.Enabled Then
                    Me.Close()
                End If
            Else
                ' Choosing No closes the form and discards the edits.
                Me.Close()
            End If
        Else
            Me.Close()
        End If

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub
    Private Sub Speichern()
        Try
            Dim dr As Data.DataRow
            Dim allesGespeichert As Boolean = True
            ' Only rows in the Modified state are written; rows in any other state, such as Added,
            ' are skipped.
            For Each dr In m_dt.Rows
                If dr.RowState = DataRowState.Modified Then
                    Dim docanzahl As Integer = 0
                    ' A null docanzahl is written as 0.
                    If Not IsDBNull(dr.Item("docanzahl")) Then
                        docanzahl = CInt(dr.Item("docanzahl"))
                    End If
                    ' A row without a Brandnr is not written and blocks the reload. With two
                    ' modified rows where the second has no Brandnr, the first is written, the
                    ' second is reported, and allesGespeichert becomes False.
                    If Not IsDBNull(dr.Item("Brandnr")) Then
                        Dblayer.UpdateBrandschutzbuchDef(m_ds, CInt(dr.Item("autoid")), dr.Item("Brandnr").ToString, dr.Item("brandtyp").ToString, docanzahl, dr.Item("Brandeintrag").ToString, dr.Item("link").ToString, CStr(dr.Item("sortierung")))
                        MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
                        ' Each saved row shows its own message. The reload waits until every
                        ' modified row was written.
                    Else
                        allesGespeichert = False
                        MsgBox("Brandnr. muss aufgefüllt werden", MsgBoxStyle.Information)
                    End If
                End If
            Next
            ' Only the reload resets RowState. After a partial save, the rows already written stay
            ' Modified and are written again on the next Speichern.
            If allesGespeichert Then
                LoadDaten()
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            ' An exception leaves cmdSave enabled, so the form still counts as unsaved.
            TORTERIO.LogHandler.LogError(GetType(FDefEdit), "Fehler beim Update der Definitionen", ex)
        End Try
    End Sub

End Class
