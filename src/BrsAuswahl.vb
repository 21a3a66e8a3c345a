' A selection list of LIEGID/OBJID pairs that have no row in T_BRANDSCHUTZ yet. The constructor
' defines the grid columns, then loads the candidate rows into m_dt. Clicking a row's link inserts
' the entry in a transaction and reads back its auto_id. It then stores the IDs in the
' t-properties, sets result to OK and raises editfinalized, while Cancel raises the same event
' with result Cancel. The filter box narrows the grid through a DataView over the same m_dt.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.RKVView.CommonUIControls
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports TORTERIO.XMLStructure
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing

Public Class BrsAuswahl

#Region "Events"
    ''' <summary>
    ''' Raised on both the OK and the Cancel path; handlers read result, and on OK also tAutoId,
    ''' tLiegId and tObjektId.
    ''' </summary>
    Public Event editfinalized As EventHandler
#End Region

    'Membervariablen
    Public autoid As Integer
    Public liegid As String
    Public objektId As String

    'Deklaration einer Membervariable für die Struktur
    Private m_DataSource As TORTERIODataSource
    'Deklaration einer Membervariable für die Sicherheitsrichtlinie 
    Private m_SecPolicy As DRARALIOSecurityPolicy
    'Deklaration einer Membervariable für die DialogResult
    Private m_result As Windows.Forms.DialogResult
    'Datatable für Suche
    Private m_dt As DataTable
    ''' <summary>
    ''' Time of the last keystroke in the filter box; Nothing means no keystroke is waiting to be
    ''' filtered.
    ''' </summary>
    Private m_lastKeytime As Date? = Nothing
    Private m_timer As Windows.Forms.Timer = New Windows.Forms.Timer()

    ''' <summary>
    ''' Implementierung einer Eigenschaft für das Result  
    ''' </summary>
    Public ReadOnly Property result() As Windows.Forms.DialogResult
        Get
            Return m_result
        End Get
    End Property

    Public Property tAutoId As Integer
        Get
            Return autoid
        End Get
        Set(value As Integer)
            autoid = value
        End Set
    End Property

    Public Property tLiegId As String
        Get
            Return liegid
        End Get
        Set(value As String)
            liegid = value
        End Set
    End Property
    Public Property tObjektId As String
        Get
            Return objektId
        End Get
        Set(value As String)
            objektId = value
        End Set
    End Property

    ''' <summary>
    ''' LoadDgStruktur runs before LoadDgDaten, so the columns matched by data property name are in
    ''' place when m_dt is bound.
    ''' </summary>
    Public Sub New(ByVal autoid As String, ByVal DataSource As TORTERIODataSource, ByVal status As String, ByVal liegid As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        m_DataSource = DataSource
        btnWeiter.Enabled = False

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        LoadDgStruktur()
        LoadDgDaten()
    End Sub



    ''' <summary>
    ''' The data property names match the aliases of the query in LoadDgDaten. Failures are only
    ''' logged, so the form still opens with whatever columns were added.
    ''' </summary>
    Private Sub LoadDgStruktur()
        Try
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgLiegenschaft, "colLiegID", "Lieg-ID", "liegid", 10, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgLiegenschaft, "colLiegenschaft", "Wirtschaftskörper", "Wirtschaftskoerper", 10, 180, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgLiegenschaft, "colObjekttyp", "Objekttyp", "Objekttyp", 10, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgLiegenschaft, "colOBJID", "OBJ-ID", "objid", 10, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(Me.dgLiegenschaft, "colObjektbez", "Objektbez", "Objektbez", 10, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' Bound to the constant 'Auswahl' column of the query, so each row shows the same link
            ' text.
            ucBrandschutzbuch.dgAddLinkColumn(Me.dgLiegenschaft, "colAuswahl", "", "Auswahl", 100, DataGridViewAutoSizeColumnsMode.None, True, True)

            Tools.DataGridViewServiceProvider.Register(dgLiegenschaft)

        Catch ex As Exception
            LogHandler.LogError(GetType(BrsAuswahl), "Fehler beim Laden der Struktur", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Failures are shown to the user, and m_dt then stays Nothing.
    ''' </summary>
    Private Sub LoadDgDaten()
        Try

            Dim strSql As String = ""
            strSql += "select *,'Auswahl' as auswahl  from" & vbNewLine
            strSql += "(" & vbNewLine
            strSql += "select ob.LIEGID,L.Wirtschaftskoerper,L.Objekttyp,ob.BEZ as objektbez,ob.OBJID" & vbNewLine
            strSql += "from T_OBJEKT as ob" & vbNewLine
            strSql += "inner join T_LIEGENSCHAFT as l on ob.LIEGID = l.LIEGID" & vbNewLine
            strSql += "union" & vbNewLine
            ' Each LIEGID also gets a pseudo row with OBJID '000', so an entry can be created for
            ' the whole property and not only for its single objects.
            strSql += "select l.LIEGID,L.Wirtschaftskoerper,L.Objekttyp, 'Alle Objekt der Liegenschaft','000' as OBJID" & vbNewLine
            strSql += "from T_LIEGENSCHAFT as l" & vbNewLine
            strSql += ") as list" & vbNewLine
            strSql += "" & vbNewLine
            ' Pairs are compared as LIEGID-OBJID strings. For example, LIEGID L1 with OBJID 005
            ' becomes 'L1-005', and the row is hidden if T_BRANDSCHUTZ already holds that key.
            strSql += "where list.LIEGID + '-' + list.OBJID not in " & vbNewLine
            strSql += "(SELECT T_BRANDSCHUTZ.LIEGID + '-' + T_BRANDSCHUTZ.OBJEKT_ID AS LIGOBJ FROM T_BRANDSCHUTZ) " & vbNewLine
            strSql += "order by list.LIEGID, list.OBJID" & vbNewLine


            m_dt = m_DataSource.RunQuery(strSql)
            dgLiegenschaft.DataSource = m_dt
            lbFilter.Text = "Anzahl: " & m_dt.Rows.Count
        Catch ex As Exception
            LogHandler.ShowError(GetType(BrsAuswahl), "Fehler beim Laden der Liegenschafts/Objektliste für die Brandschutzerstellung", ex)

        End Try
    End Sub
    Private Sub dgLiegenschaft_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLiegenschaft.CellContentClick
        Try

            ' Clicks on the header row (index -1) and on columns other than colAuswahl do nothing.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim row = dgLiegenschaft.Rows(e.RowIndex)
                Select Case dgLiegenschaft.Columns(e.ColumnIndex).Name

                    Case "colAuswahl"

                        ' Exceptions rethrown by Brandschutz_Anlegen end up in the Catch below and
                        ' are shown to the user.
                        Brandschutz_Anlegen(CType(row.Cells("colLiegID").Value, String), CType(row.Cells("colOBJID").Value, String))
                End Select
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(BrsAuswahl), "Fehler beim Anlegen des Brandschutzeintrags", ex)
        End Try
    End Sub

    ''' <summary>
    ''' If the connection cannot be opened, the method returns quietly: no result is set and no
    ''' event is raised.
    ''' </summary>
    Private Sub Brandschutz_Anlegen(ByVal LiegID As String, ByVal OBJID As String)
        If Not m_DataSource.OpenConnection Then Exit Sub

        Dim BrsDatasource As TORTERIODataSource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)

        ' The insert built by Dblayer runs on the connection of the data source named in the
        ' settings, inside its own transaction.
        Dim transaction As DbTransaction = BrsDatasource.Connection.BeginTransaction()
        Dim cmd As DbCommand = BrsDatasource.Connection.CreateCommand()

        Try
            Dim strSql As String = Dblayer.GetSQLBrandschutzeintrag(m_DataSource, LiegID, OBJID)

            cmd.CommandText = strSql

            cmd.Transaction = transaction

            cmd.ExecuteNonQuery()
            transaction.Commit()
        Catch
            Try
                transaction.Rollback()
            Finally
                m_DataSource.CloseConnection()
            End Try
            Throw
        Finally
            ' The command is disposed on both the success and the failure path.
            cmd.Dispose()
        End Try

        ' The highest auto_id of this property and object is taken as the number of the new
        ' record. Its string value is converted to Integer by tAutoId.
        Dim strAuto As String = m_DataSource.RunQuery("select max(auto_id) as autoid from t_brandschutz where liegid=@liegid and objekt_id=@objid",
                                                      m_DataSource.GetNewParameter("@liegid", LiegID), m_DataSource.GetNewParameter("@objid", OBJID)).Rows(0).Item("autoid")

        tAutoId = strAuto
        tLiegId = LiegID
        tObjektId = OBJID

        ' The connection opened at the start is closed only after the auto_id query, which still
        ' needs it.
        m_DataSource.CloseConnection()
        m_result = Windows.Forms.DialogResult.OK
        RaiseEvent editfinalized(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Cancel path: m_result is set before the event fires, so handlers see Cancel.
    ''' </summary>
    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        m_result = Windows.Forms.DialogResult.Cancel
        RaiseEvent editfinalized(Me, New System.EventArgs)
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        TORTERIO.PlugInLib.PlugInManager.ShowHelp(Me, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandAdd")
    End Sub

#Region "Suchfelder"
    ''' <summary>
    ''' Each keystroke restarts the 100 ms wait checked by OnTimer.
    ''' </summary>
    Private Sub tbSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFilter.KeyDown
        txtFilter.ForeColor = Color.Black
        m_lastKeytime = Now()
    End Sub

    ''' <summary>
    ''' Filters once 100 ms have passed since the last keystroke. Resetting m_lastKeytime first
    ''' makes this happen only once per pause.
    ''' </summary>
    Private Sub OnTimer(sender As Object, e As EventArgs)
        If Not m_lastKeytime Is Nothing Then
            If (Now() - m_lastKeytime).Value.TotalMilliseconds >= 100 Then
                m_lastKeytime = Nothing
                If BRSMain.TextboxEintrag(txtFilter.Text, "Suchfeld") Then FillList(txtFilter.Text)
            End If
        End If
    End Sub

    Private Sub picFilter_Click(sender As Object, e As EventArgs) Handles picFilter.Click
        If BRSMain.TextboxEintrag(txtFilter.Text, "Suchfeld") Then FillList(txtFilter.Text)
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' The placeholder text is skipped. Otherwise txtFilter_Leave putting the placeholder back
        ' would filter on it.
        If txtFilter.Text <> My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Black
            FillList(txtFilter.Text)
        End If
    End Sub

    ''' <summary>
    ''' When the box is entered, the placeholder is cleared so the user starts typing into an empty
    ''' box.
    ''' </summary>
    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFilter.Enter
        If txtFilter.Text = My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Gray
            txtFilter.SelectionStart = 1
            txtFilter.SelectionLength = 0
            txtFilter.Text = ""
        Else
            txtFilter.ForeColor = IIf(txtFilter.Text.Length > 0, Color.Black, Color.Gray)
        End If
    End Sub

    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFilter.Leave
        txtFilter.ForeColor = Color.Gray
        txtFilter.BackColor = Color.White
        ' An empty box shows the placeholder again, which TextChanged ignores.
        If txtFilter.Text.Length = 0 Then
            txtFilter.Text = My.Resources.strFilterBox
        End If
    End Sub

    ''' <summary>
    ''' An empty filter or the placeholder text shows all rows of m_dt again. Any other text builds
    ''' a RowFilter that ORs one condition per column.
    ''' </summary>
    Private Sub FillList(Optional Filter As String = "")
        Try

            If Filter <> String.Empty AndAlso Filter <> "Suchtext hier eingeben..." Then
                Dim strFilteritems = ""
                If Not m_dt Is Nothing Then
                    For Each dc As DataColumn In m_dt.Columns
                        If dc.ColumnName <> "AutoId" Then
                            If dc.DataType.FullName = GetType(String).FullName Then
                                ' String columns use a contains match. For example, filter "12"
                                ' gives "LIEGID Like '*12*' OR ".
                                strFilteritems &= dc.ColumnName & " Like '*" & EscapeLikeValue(Filter) & "*' OR "
                            ElseIf dc.DataType.FullName <> GetType(Date).FullName AndAlso IsNumeric(Filter) Then
                                strFilteritems &= dc.ColumnName & " =" & Filter.Replace(",", ".") & " OR "
                            End If
                        End If
                    Next


                    If strFilteritems <> String.Empty AndAlso Not m_dt Is Nothing Then
                        ' Cuts the trailing "OR " and leaves a harmless trailing space.
                        strFilteritems = strFilteritems.Substring(0, strFilteritems.Length - 3)
                        Dim dv = New DataView(m_dt, strFilteritems, "", DataViewRowState.CurrentRows)

                        DataGridViewServiceProvider.Fill(dgLiegenschaft, dv)

                        lbFilter.Text = "Anzahl: " & dv.Count
                    Else
                        ' Reached when no column gave a condition, such as non-numeric text and no
                        ' string columns. The grid is then left as it was.
                        lbFilter.Text = "keine Daten gefunden!"
                    End If
                End If


            Else

                DataGridViewServiceProvider.Fill(dgLiegenschaft, New DataView(m_dt, "", "", DataViewRowState.CurrentRows))
                lbFilter.Text = "Anzahl: " & m_dt.Rows.Count
            End If
        Catch ex As Exception
            MsgBox("Fehler beim befüllen. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Escapes text for a DataColumn expression LIKE literal. Wildcards and brackets are put in
    ''' brackets, and quotes are doubled. For example, "50%" becomes "50[%]" and "O'Neil" becomes
    ''' "O''Neil".
    ''' </summary>
    Friend Shared Function EscapeLikeValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            Select Case c
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

#End Region

End Class
