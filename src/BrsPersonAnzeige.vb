' Shows training entries for one fire-protection record in a grid, filtered by the record's auto
' id and the mode passed in, and lets the user add, edit and delete them, with a combo box of
' selectable persons. The constructor stores the context and locks editing when no relevant write
' policy allows it. Load then sets the heading and window id from the mode, fills the grid and the
' combo, and attaches the change handler. Each database method opens the shared data source
' connection, runs one statement, closes it and calls LoadDg, so m_datatable stays the table last
' bound to the grid. Save and close inspect that table's row states to find pending edits.
Option Explicit On
Imports TORTERIO.PropertyService
Imports System.Data.Common
Imports TORTERIO.BLL

Public Class BrsPersonAnzeige
    Dim m_DataSource As TORTERIO.XMLStructure.TORTERIODataSource
    Dim m_SecPolicy As DRARALIOSecurityPolicy
    Dim m_mode As ModeEnum
    ''' <summary>
    ''' Replaced by each LoadDg call; its Modified rows are the only edits that Save and Close look
    ''' at.
    ''' </summary>
    Dim m_datatable As New DataTable
    ''' <summary>
    ''' Holds quoted, comma-separated person numbers placed inside an SQL IN list; it stays Nothing
    ''' when no list was passed.
    ''' </summary>
    Dim m_pnrs As String
    Dim m_PluginManager As TORTERIO.PlugInLib.PlugInManager
    ''' <summary>
    ''' Chosen from the mode in page_load and handed to the document dialog as its window id.
    ''' </summary>
    Dim m_WID As Integer
    Dim m_LiegId As String
    Dim m_ObjId As String
    Dim m_AutoID As Integer
    Dim m_AufrufVonModul As EnumVonModul = EnumVonModul.ucEdit

    Public Sub New(ByVal Datasource As TORTERIO.XMLStructure.TORTERIODataSource,
                   ByVal PlugInManager As TORTERIO.PlugInLib.PlugInManager,
                   ByVal autoid As Integer,
                   ByVal mode As ModeEnum,
                   ByVal pnrs As String,
                   liegid As String,
                   objid As String,
                   AufrufVonModul As EnumVonModul)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        dgBrandSchulung.AutoGenerateColumns = False

        m_DataSource = Datasource
        m_AutoID = autoid
        m_mode = mode
        ' Only the segments before the last semicolon are used, so the input is expected to end
        ' with one: "A1;B2;" splits into A1, B2 and an empty tail and yields 'A1','B2'. Single
        ' quotes inside a number are doubled for SQL.
        If pnrs IsNot Nothing Then
            Dim personen() As String = pnrs.Split(";")
            m_pnrs = ""
            For i As Integer = 0 To personen.Length - 2
                m_pnrs = m_pnrs & "'" & personen(i).Replace(";", ",").Replace("'", "''") & "',"
            Next
            ' Removes the comma left after the last quoted entry.
            m_pnrs = m_pnrs.TrimEnd(",")
        End If

        m_LiegId = liegid
        m_ObjId = objid
        m_PluginManager = PlugInManager
        m_AufrufVonModul = AufrufVonModul

        Dim sp As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
        Dim sp_proj As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("Brandschutz", liegid)
        Dim spBuch As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        Dim spBuch_proj As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", liegid)

        ' Editing is locked only when all four policies deny it. A global policy counts as denying
        ' when its group level is above 100, even if it allows writing, while the project policies
        ' are judged by AllowWrite alone.
        If Not sp_proj.AllowWrite Then
            If sp.GroupLevel > 100 OrElse Not sp.AllowWrite Then
                If Not spBuch_proj.AllowWrite Then
                    If spBuch.GroupLevel > 100 OrElse Not spBuch.AllowWrite Then
                        cmdAdd.Enabled = False
                        cmdSave.Enabled = False
                        dgBrandSchulung.Columns("colDelete").Visible = False
                        dgBrandSchulung.Columns("colSchulungsname").ReadOnly = True
                        dgBrandSchulung.Columns("colSchulungsDT").ReadOnly = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub page_load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Maps each mode to its heading and window id; any other mode leaves m_WID at 0 and
            ' the designer's heading.
            If m_mode = ModeEnum.Bsb Then
                lbUeberschrift.Text = "Übersicht Schulungen (Brandschutzbeauftragter)"
                m_WID = 105
            ElseIf m_mode = ModeEnum.BsbStv Then
                lbUeberschrift.Text = "Übersicht Schulungen (Brandschutzbeauftragter-Stellvertreter)"
                m_WID = 106
            ElseIf m_mode = ModeEnum.BsbGesondert Then
                lbUeberschrift.Text = "Übersicht Schulungen (Brandschutzbeauftragter über gesonderten Auftrag)"
                m_WID = 107
            ElseIf m_mode = ModeEnum.BsWart Then
                lbUeberschrift.Text = "Übersicht Schulungen (Brandschutzwart)"
                m_WID = 108
            End If

            ' Layout is suspended while both lists are filled and resumed in Finally, so it
            ' resumes even when loading fails.
            Me.SuspendLayout()

            LoadDg()
            LoadCbPnr()
            ' The change handler is attached here rather than declared with Handles, so the first
            ' binding of the grid happens before it is listening.
            AddHandler dgBrandSchulung.CellValueChanged, AddressOf dgBrandSchulung_CellValueChanged

        Catch ex As Exception

        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim noSave As Boolean = False

        ' A single Modified row is enough to count as unsaved.
        For Each r As DataRow In m_datatable.Rows
            Select Case r.RowState
                Case DataRowState.Modified
                    noSave = True
                Case Else

            End Select
        Next

        If noSave = True Then
            Const text As String = "Einige Änderungen wurden noch nicht gespeichert!" & vbCrLf & "Wollen Sie die Änderungen speichern?"
            Dim ergebnis As MsgBoxResult = MsgBox(text, MsgBoxStyle.Question + vbYesNo, "Speichern...")

            ' On Yes the form stays open so the user can press Save; any other answer closes the
            ' form without saving.
            If ergebnis <> MsgBoxResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim sql As String

        Try
            ' The insert runs only when BRSMain.TextboxEintrag accepts the entered training name.
            If BRSMain.TextboxEintrag(tbSchulungsname.Text, "Der Schulungsname ") Then
                If m_DataSource.OpenConnection Then
                    Dim cmd As DbCommand = m_DataSource.Connection.CreateCommand
                    ' The training date comes from the database server clock, and objecttype
                    ' receives the mode's numeric value, matching the filter LoadDg uses. The
                    ' person is the combo's pnr value, or an empty string when nothing is
                    ' selected.
                    sql = "insert into t_brandschutz_schulung(brs_autoid,pnr,schulungsname,objecttype,schulungsdt) " &
                    "values(" & m_AutoID & ",@pnr,@schulungsname,'" & m_mode & "',getdate())"

                    cmd.CommandText = sql
                    cmd.Parameters.Add(m_DataSource.GetNewParameter("pnr", If(cbPerName.SelectedValue, String.Empty)))
                    cmd.Parameters.Add(m_DataSource.GetNewParameter("schulungsname", tbSchulungsname.Text))
                    cmd.ExecuteNonQuery()
                    cmd.Dispose()
                    m_DataSource.CloseConnection()
                    ' Reloading rebinds the grid and replaces m_datatable, which discards unsaved
                    ' edits in other rows.
                    LoadDg()
                End If
            End If

        Catch ex As Exception
            m_DataSource.CloseConnection()
            MsgBox("Fehler beim Hinzufügen der Schulung!", MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub LoadDg()
        Dim dt As DataTable

        Try
            If m_DataSource.OpenConnection Then
                ' The left join keeps trainings whose person number has no match in the person
                ' table; their name column is then null. Rows are ordered by person number.
                Dim sql As String = "select schulung.id,schulung.schulungsdt,schulung.pnr,rtrim(t_fms_person.fnam) + ' ' + rtrim(t_fms_person.vnam) as pername,"
                sql = sql & " schulung.schulungsname from t_brandschutz_schulung  schulung " &
                "left join t_fms_person on 	schulung.pnr = t_fms_person.pnr " &
                "where brs_autoid =" & m_AutoID & " and objecttype='" & m_mode & "' order by schulung.pnr"

                dt = m_DataSource.RunQuery(sql)
                dgBrandSchulung.DataSource = dt
                ' Keeps the same table the grid is bound to, so edits made in the grid appear as
                ' row states here.
                m_datatable = dt

                m_DataSource.CloseConnection()
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Tabelle!", MsgBoxStyle.Critical)
        Finally
            ' Finally closes the connection on the error path as well.
            If Not m_DataSource.Connection Is Nothing Then
                m_DataSource.CloseConnection()
            End If
        End Try
    End Sub
    Private Sub LoadCbPnr()
        Dim dt As DataTable
        Try
            ' Without person numbers the user is warned and both adding and saving are disabled.
            If Not m_pnrs Is Nothing AndAlso Len(m_pnrs) > 0 Then
                If m_DataSource.OpenConnection Then
                    Dim sql As String = "select rtrim(fnam) + ' ' + rtrim(vnam) as pername,pnr from t_fms_person where pnr in (" & m_pnrs & ") order by pername "

                    dt = m_DataSource.RunQuery(sql)
                    ' Value and display members are set before the data source so the binding uses
                    ' them.
                    cbPerName.ValueMember = "pnr"
                    cbPerName.DisplayMember = "pername"
                    cbPerName.DataSource = dt
                    m_DataSource.CloseConnection()
                End If
            Else
                MsgBox("Es sind noch keine Personen zugeordnet!", MsgBoxStyle.Exclamation)
                cmdAdd.Enabled = False
                cmdSave.Enabled = False
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Befüllen der Combobox!", MsgBoxStyle.Critical)
        Finally
            If Not m_DataSource.Connection Is Nothing Then
                m_DataSource.CloseConnection()
            End If
        End Try
    End Sub
    Private Sub DelZuweisung(ByVal ID As Integer)

        Dim sql As String
        Try
            If m_DataSource.OpenConnection Then
                Dim cmd As DbCommand = m_DataSource.Connection.CreateCommand
                ' The row is removed from the database at once, not through Save, and the grid is
                ' reloaded afterwards.
                sql = "delete from t_brandschutz_schulung where id =" & ID


                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                m_DataSource.CloseConnection()
                LoadDg()
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Befüllen der Combobox!", MsgBoxStyle.Critical)
        Finally
            If Not m_DataSource.Connection Is Nothing Then
                m_DataSource.CloseConnection()
            End If
        End Try
    End Sub
    Private Sub updateDG(ByVal id As Integer, ByVal schulungsname As String, ByVal schulungsdt As Date)
        Dim sql As String
        Try
            If m_DataSource.OpenConnection Then
                Dim cmd As DbCommand = m_DataSource.Connection.CreateCommand
                ' Name and date go in as parameters; the id is an integer taken from the row.
                sql = "update t_brandschutz_schulung set Schulungsname=@sname,schulungsdt=@sdt where id =" & id


                cmd.CommandText = sql
                cmd.Parameters.Add(m_DataSource.GetNewParameter("sname", schulungsname))
                cmd.Parameters.Add(m_DataSource.GetNewParameter("sdt", schulungsdt))
                cmd.ExecuteNonQuery()

                cmd.Dispose()
                m_DataSource.CloseConnection()
                LoadDg()
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Befüllen der Combobox!", MsgBoxStyle.Critical)
        Finally
            If Not m_DataSource.Connection Is Nothing Then
                m_DataSource.CloseConnection()
            End If
        End Try
    End Sub
    Private Sub dgBrandSchulung_CellContentClick(sender As Object, e As Windows.Forms.DataGridViewCellEventArgs) Handles dgBrandSchulung.CellContentClick
        ' Header clicks carry index -1 and are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim dr As DataGridViewRow = dgBrandSchulung.Rows(e.RowIndex)
            Dim col As String = dgBrandSchulung.Columns(e.ColumnIndex).Name
            Select Case col
                Case colDelete.Name
                    If MsgBox("Wollen Sie die Zuweisung wirklich löschen?", MsgBoxStyle.Question + vbYesNo) = MsgBoxResult.Yes Then
                        ' The id comes from the clicked row's colID cell.
                        DelZuweisung(dr.Cells("colID").Value)
                    End If
                Case colAktuellSetzen.Name
                    ' Changes only the grid cell; the database is written when Save is pressed.
                    ' The changed value reaches dgBrandSchulung_CellValueChanged.
                    dr.Cells("colSchulungsDT").Value = Now
            End Select
        End If
    End Sub

    Private Sub dgBrandSchulung_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        Dim doit As Boolean = False
        Dim sp As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
        Dim sp_proj As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("Brandschutz", m_LiegId)
        Dim spBuch As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
        Dim spBuch_proj As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", m_LiegId)

        ' Rereads the same four policies as the constructor on every cell change. Any single
        ' policy that grants writing enables Save, which is the exact opposite of the
        ' constructor's lock condition.
        If sp_proj.AllowWrite Then
            doit = True
        Else
            If Not sp.GroupLevel > 100 AndAlso sp.AllowWrite Then
                doit = True
            Else
                If spBuch_proj.AllowWrite Then
                    doit = True
                Else
                    If Not spBuch.GroupLevel > 100 AndAlso spBuch.AllowWrite Then
                        doit = True
                    End If
                End If
            End If
        End If

        If doit Then
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim inhalt As Boolean = False

        ' The loop walks the table captured when it starts. Each updateDG reloads and replaces
        ' m_datatable, but the remaining Modified rows of the old table are still visited and
        ' written.
        For Each r As DataRow In m_datatable.Rows
            Select Case r.RowState
                Case DataRowState.Modified
                    ' A row with an empty name is reported and skipped while the other rows are
                    ' still saved.
                    If r("schulungsname").ToString = String.Empty Then
                        MsgBox("Schulungsname muss ausgefüllt werden", MsgBoxStyle.Exclamation)
                    Else
                        updateDG(r("ID"), r("schulungsname"), r("schulungsdt"))
                        inhalt = True
                    End If
                Case Else
            End Select
        Next

        ' inhalt becomes true once any row is written, so when every modified row lacked a name
        ' the user is told nothing was found.
        If Not inhalt Then
            MsgBox("Keine Änderungen zum speichern gefunden!", MsgBoxStyle.Exclamation, "Speichern...")
        Else
            MsgBox("Daten erfolgreich gespeichert!", MsgBoxStyle.Information, "Speichern...")
            cmdSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Collects one message per problem, each prefixed by the person's name, and returns an empty
    ''' string when no modified row has a problem.
    ''' </summary>
    Private Function ValidateSchulungen() As String
        Dim strResultvalue As String = ""

        For Each r As DataRow In m_datatable.Rows
            Select Case r.RowState
                Case DataRowState.Modified
                    If r("schulungsname").ToString = String.Empty Then
                        strResultvalue = strResultvalue & " " & r("perName") & vbCrLf & "Schulungsname muss ausgefüllt werden" & vbCrLf
                    End If

                    Dim schDt As Date = Convert.ToDateTime(r("schulungsdt"))
                    ' Compares against midnight of tomorrow, so any date up to and including today
                    ' is reported: on day D, a value of D at 15:00 is still before D+1 at 00:00.
                    If schDt < (Now.Date.AddDays(1)) Then
                        strResultvalue = strResultvalue & " " & r("perName") & vbCrLf & "Das Schulungsdatum darf nicht vor heute sein" & vbCrLf
                    End If
                Case Else
            End Select
        Next

        ' Passing vbCrLf to Trim strips carriage returns and line feeds from both ends.
        strResultvalue = strResultvalue.Trim(vbCrLf)

        Return strResultvalue
    End Function

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbDoc.LinkClicked
        Dim oDoc As TORTERIO.BLL.DRARALIO.FDoc

        Dim sp_proj As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("Brandschutz", m_LiegId)
        Dim sp As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
        ' For both call modules the project policy is read from BrandschutzBuch and the global one
        ' from Brandschutz; any other module keeps Brandschutz for both.
        If m_AufrufVonModul = EnumVonModul.ucBrowser Then
            sp_proj = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", m_LiegId)
            sp = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
        ElseIf m_AufrufVonModul = EnumVonModul.ucEdit Then
            sp_proj = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", m_LiegId)
            sp = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
        End If

        ' The dialog gets write access when either policy allows writing. Documents are keyed by
        ' the property id and the object id joined with a hyphen.
        oDoc = New TORTERIO.BLL.DRARALIO.FDoc(m_DataSource, m_PluginManager, 701, m_WID, m_LiegId & "-" & m_ObjId, (sp_proj.AllowWrite Or sp.AllowWrite))
        ' Document server settings are read from the property service, with the second argument
        ' given as the default value.
        oDoc.DocServerPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
        oDoc.DocServerVerifyPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
        oDoc.DocServerTimeOut = TORTERIO.PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120)
        oDoc.DocServerUse = TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True)
        oDoc.DocAssignType = Documents.DocumentAssignType.BrandschutzPerson

        oDoc.ShowDialog(Me)
        ' Disposed once the modal dialog has closed.
        oDoc.Dispose()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
    End Sub
End Class
