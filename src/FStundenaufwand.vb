' Shows, adds and deletes hour entries per assignee and month for one book ID and year, scoped to
' a location ID and an optional object ID. On Load the month lists, the assignee combo box, the
' grid columns and then the grid rows are built, in that order. The assignee list merges person
' numbers from T_Objekt and T_Brandschutz into one distinct set. Every add or delete is passed to
' Dblayer, and then the grid is reloaded from the database, so the grid always shows stored data
' rather than local edits.
Imports TORTERIO.XMLStructure
Imports TORTERIO.RKVView.CommonUIControls.Tools

Public Class FStundenaufwand

    Dim m_ds As TORTERIODataSource
    Dim m_BrandBuchID As Integer
    Dim m_BrandJahr As String
    ''' <summary>
    ''' Every query uses only the first six characters as the location ID, so Substring(0, 6) throws
    ''' if this is shorter than six characters.
    ''' </summary>
    Dim m_rkvid As String
    Dim m_objid As String
    Dim m_MonthTable As DataTable
    Dim m_Beauftragter As DataTable
    Dim m_Monate As DataTable

    ''' <summary>
    ''' Only stores the context. Nothing is read from the database until the Load event.
    ''' </summary>
    Public Sub New(ByVal ds As TORTERIODataSource, ByVal brandbuchid As Integer, ByVal brandjahr As String, ByVal rkvid As String, ByVal objid As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        m_ds = ds
        m_BrandBuchID = brandbuchid
        m_BrandJahr = brandjahr
        m_rkvid = rkvid
        m_objid = objid
    End Sub

    ''' <summary>
    ''' The grid columns must exist before the rows are bound, because column generation is off. The
    ''' first exception stops the remaining steps and is shown to the user.
    ''' </summary>
    Private Sub uFStundenaufwand_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            dgStundenaufwand.AutoGenerateColumns = False
            DataGridViewServiceProvider.Register(dgStundenaufwand)

            LoadMonatTable()
            LoadMonatComboBox()
            LoadOrganisatorComboBox()
            LoadDGStruktur()
            LoadDGDaten()


        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FStundenaufwand), "Fehler beim Laden der Stundenaufwände " & ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadDGStruktur()
        ' Each column is bound through its data property name. For example, "BeauftragterName" is
        ' the name column that LoadDGDaten fills after loading.
        ucBrandschutzbuch.AddTextboxColumnToDG(dgStundenaufwand, "colBeauftragter", "Beauftragter", "BeauftragterName", 10, 85, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgStundenaufwand, "colMonat", "Monat", "Monat", 10, 85, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
        ucBrandschutzbuch.AddTextboxColumnToDG(dgStundenaufwand, "colAufwand", "Stunden", "Aufwand", 10, 85, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

        ' The delete handler recognises this column by the name "colDelete".
        ucBrandschutzbuch.dgAddDeleteColumn(dgStundenaufwand)

        ' Rows can be added only through btnAdd and removed only through the delete column.
        dgStundenaufwand.AllowUserToAddRows = False
        dgStundenaufwand.AllowUserToDeleteRows = False
        dgStundenaufwand.AllowUserToOrderColumns = False

    End Sub
    Private Sub LoadDGDaten()
        Dim dt As DataTable = Dblayer.GetZeitaufwaendeCurrentBrandschutzbuch(m_ds, m_BrandBuchID, m_BrandJahr, m_rkvid.Substring(0, 6), m_objid)
        If Not dt Is Nothing Then

            For Each dr As DataRow In dt.Rows
                ' PNRRight can hold several person numbers separated by ';'. All of them are
                ' turned into one name string.
                Dim beauftr As String = dr("PNRRight")
                dr("BeauftragterName") = TORTERIO.BLL.FMPerson.PNRs2Names(m_ds, beauftr, ";")

            Next
            ' The names filled in above would otherwise mark every row as Modified, and btnSave
            ' writes back exactly the Modified rows.
            dt.AcceptChanges()
            dgStundenaufwand.DataSource = dt
        End If
    End Sub

    ''' <summary>
    ''' Builds a one-column table of the twelve month names in m_MonthTable.
    ''' </summary>
    Private Sub LoadMonatTable()
        m_MonthTable = New DataTable()
        m_MonthTable.Columns.Add("Monat")
        m_MonthTable.Rows.Add("Jänner")
        m_MonthTable.Rows.Add("Februar")
        m_MonthTable.Rows.Add("März")
        m_MonthTable.Rows.Add("April")
        m_MonthTable.Rows.Add("Mai")
        m_MonthTable.Rows.Add("Juni")
        m_MonthTable.Rows.Add("Juli")
        m_MonthTable.Rows.Add("August")
        m_MonthTable.Rows.Add("September")
        m_MonthTable.Rows.Add("Oktober")
        m_MonthTable.Rows.Add("November")
        m_MonthTable.Rows.Add("Dezember")

    End Sub
    Private Sub LoadMonatComboBox()
        ' The empty first item allows "no month". btnAdd rejects an empty month text.
        cbMonat.Items.Add("")
        cbMonat.Items.Add("Jänner")
        cbMonat.Items.Add("Februar")
        cbMonat.Items.Add("März")
        cbMonat.Items.Add("April")
        cbMonat.Items.Add("Mai")
        cbMonat.Items.Add("Juni")
        cbMonat.Items.Add("Juli")
        cbMonat.Items.Add("August")
        cbMonat.Items.Add("September")
        cbMonat.Items.Add("Oktober")
        cbMonat.Items.Add("November")
        cbMonat.Items.Add("Dezember")

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal. For example, O'Neil
    ''' becomes O''Neil. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Private Sub LoadOrganisatorComboBox()

        Dim result As New Dictionary(Of String, String)
        Dim tab As DataTable = Nothing
        ' With exactly six characters and no object ID, the query filters by location only. With
        ' an object ID, it filters by the first six characters plus OBJID. In any other case tab
        ' stays Nothing and this block is skipped.
        If m_rkvid.Length = 6 AndAlso m_objid = "" Then
            tab = m_ds.RunQuery("SELECT Brand_beauf,brand_vertret FROM T_Objekt WHERE LIEGID='" & SqlText(m_rkvid) & "'")
        ElseIf m_rkvid.Length >= 6 AndAlso m_objid <> "" Then
            tab = m_ds.RunQuery("SELECT Brand_beauf,brand_vertret FROM T_Objekt WHERE LIEGID='" & SqlText(m_rkvid.Substring(0, 6)) & "' and OBJID='" & SqlText(m_objid) & "'")
        End If

        ' When tab is Nothing, the comparison yields Nothing, and If treats that as False.
        If (tab?.Rows.Count > 0) Then
            For Each dro As DataRow In tab.Rows
                Dim beauf As String = dro("Brand_beauf").ToString
                Dim vertret As String = dro("brand_vertret").ToString

                ' Empty pieces are skipped and a person number is kept only the first time it is
                ' seen. For example, "12;;34;" yields 12 and 34, and a 34 found later in another
                ' field is ignored.
                Dim beaufArray As String() = beauf.Split(";"c)
                For Each pnr As String In beaufArray
                    If pnr <> "" Then
                        If Not result.ContainsKey(pnr) Then
                            result.Add(pnr, TORTERIO.BLL.FMPerson.PNRs2Names(m_ds, pnr, ";"))
                        End If
                    End If
                Next

                Dim vertretArray As String() = vertret.Split(";"c)
                For Each pnr As String In vertretArray
                    If pnr <> "" Then
                        If Not result.ContainsKey(pnr) Then
                            result.Add(pnr, TORTERIO.BLL.FMPerson.PNRs2Names(m_ds, pnr, ";"))
                        End If
                    End If
                Next

            Next

        End If

        ' This query runs in every case, even with an empty object ID. Its person numbers are
        ' merged into the same dictionary.
        tab = m_ds.RunQuery("SELECT * FROM T_Brandschutz WHERE liegid='" & SqlText(m_rkvid.Substring(0, 6)) & "' and objekt_id='" & SqlText(m_objid) & "'")
        If (tab?.Rows.Count > 0) Then
            For Each dro As DataRow In tab.Rows
                ' Three more ';'-separated person fields, handled the same way as the two above.
                Dim bsbString As String = dro("BS_BSB_gesondert").ToString
                Dim bsbBeauf As String = dro("BS_BsWart").ToString
                Dim persErinn As String = dro("persErinnerung").ToString


                Dim bsbArray As String() = bsbString.Split(";"c)
                For Each pnr As String In bsbArray
                    If pnr <> "" Then
                        If Not result.ContainsKey(pnr) Then
                            result.Add(pnr, TORTERIO.BLL.FMPerson.PNRs2Names(m_ds, pnr, ";"))
                        End If
                    End If
                Next

                Dim bsbBeaufArray As String() = bsbBeauf.Split(";"c)
                For Each pnr As String In bsbBeaufArray
                    If pnr <> "" Then
                        If Not result.ContainsKey(pnr) Then
                            result.Add(pnr, TORTERIO.BLL.FMPerson.PNRs2Names(m_ds, pnr, ";"))
                        End If
                    End If
                Next

                Dim persErinnBeaufArray As String() = persErinn.Split(";"c)
                For Each pnr As String In persErinnBeaufArray
                    If pnr <> "" Then
                        If Not result.ContainsKey(pnr) Then
                            result.Add(pnr, TORTERIO.BLL.FMPerson.PNRs2Names(m_ds, pnr, ";"))
                        End If
                    End If
                Next

            Next

        End If

        ' PNR is the combo box value and IDENT is the shown name. The empty first row lets the box
        ' show no assignee.
        Dim tabItems As New DataTable
        tabItems.Columns.Add("PNR")
        tabItems.Columns.Add("IDENT")

        Dim dr As DataRow = tabItems.NewRow
        dr("PNR") = ""
        dr("IDENT") = ""
        tabItems.Rows.Add(dr)

        For Each pnr As String In result.Keys
            dr = tabItems.NewRow
            dr("PNR") = pnr.ToString
            dr("IDENT") = result.Item(pnr).ToString
            tabItems.Rows.Add(dr)
        Next


        cbBeauftragter.DataSource = tabItems
        cbBeauftragter.DisplayMember = "IDENT"
        cbBeauftragter.ValueMember = "PNR"

        ' Keeps the table bound to the combo box.
        m_Beauftragter = tabItems
    End Sub

    Private Sub dgStundenaufwand_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgStundenaufwand.CellContentClick
        Try
            ' Header clicks have index -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgStundenaufwand.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The grid is bound to a DataTable, so each bound item is a DataRowView
                        ' whose AutoID identifies the stored entry.
                        Dim anrow As DataRowView = dgStundenaufwand.Rows(e.RowIndex).DataBoundItem
                        Dblayer.DeleteStundenaufwand(m_ds, CStr(anrow("AutoID")))
                        LoadDGDaten()
                    End If
                End If
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FStundenaufwand), "Fehler beim Updaten der Daten " & ex.Message, ex)
        End Try
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try

            ' Choosing the empty assignee row leaves the text empty, so nothing is saved. The
            ' hours must be greater than zero.
            If cbBeauftragter.Text.ToString <> "" AndAlso cbMonat.Text.ToString <> "" AndAlso nudAufwand.Value > 0 Then

                Dim aufwand As Decimal = Decimal.Parse(CStr(nudAufwand.Value))
                ' CInt(SelectedValue) needs the assignee's PNR to convert to an integer. An empty
                ' string is passed where btnSave passes the row's AutoID.
                Dblayer.InsertUpdateStundenaufwand(m_ds, m_BrandBuchID, m_BrandJahr, nudAufwand.Value, cbMonat.Text, CInt(cbBeauftragter.SelectedValue), "", m_rkvid.Substring(0, 6), m_objid)
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FStundenaufwand), "Fehler beim Hinzufügen eines Stundenaufwandes " & ex.Message, ex)
        End Try
        ' This runs outside the Try, so the grid is reloaded even when the input was rejected or
        ' the insert failed. An exception here is not caught by this handler.
        LoadDGDaten()
    End Sub

    ''' <summary>
    ''' Sends only the rows marked Modified to InsertUpdateStundenaufwand, each with its AutoID.
    ''' Their month, hours and Beauftragter values are converted to String, Decimal and Integer.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        Dim ds As DataTable

        If dgStundenaufwand?.Rows.Count > 0 Then
            ds = dgStundenaufwand.DataSource
            For Each dr As DataRow In ds.Rows

                If dr.RowState = DataRowState.Modified Then
                    Dim mo As Object = dr("Monat")
                    Dim aufwand As Object = dr("Aufwand")

                    Dblayer.InsertUpdateStundenaufwand(m_ds, m_BrandBuchID, m_BrandJahr, CDec(aufwand), CStr(mo), CInt(dr("Beauftragter")), CStr(dr("AutoID")), m_rkvid.Substring(0, 6), m_objid)
                End If
            Next
        End If
    End Sub
End Class
