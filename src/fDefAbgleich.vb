' Copies one definition row of t_brandschutzbuch, found by the autoid given to the constructor,
' onto other rkv_id and year combinations. The constructor sets the heading and year picker and
' fills the property combo. On save, the definition row is read and the targets are gathered,
' either from every non-definition row or only for the selected property and year. Each target
' then gets the definition's fields by insert or update.
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.LogHandler

Public Class fDefAbgleich
    Dim m_ds As TORTERIODataSource
    Dim m_autoid As Integer

    Sub New(ds As TORTERIODataSource, autoid As Integer, Brandeintrag As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ds = ds
        m_autoid = autoid
        Me.lbUeberschrift.Text = "Abgleich für die Definition " + Brandeintrag
        ' Raises the maximum first, because assigning a value above Maximum throws.
        If Now.Year > Me.tbJahr.Maximum Then Me.tbJahr.Maximum = Now.Year
        Me.tbJahr.Value = Now.Year

        Loadcombo()
    End Sub

    Private Sub Loadcombo()
        Dim dt = Dblayer.GetAlleLiegenschaften(m_ds)
        Me.cbLieg.ValueMember = "liegid"
        Me.cbLieg.DisplayMember = "wirtschaftsk"

        Me.cbLieg.DataSource = dt
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. ab'c becomes
    ''' ab''c.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            'datarow auslesen
            Dim sql As String = "select * from t_brandschutzbuch where autoid=" & m_autoid

            ' If no row matches, the first Rows(0) access in the loop throws into the Catch.
            Dim dtDef = m_ds.RunQuery(sql)

            ' With neither option checked, dt stays empty, the loop is skipped and only the
            ' success message appears.
            Dim dt As New DataTable
            If Me.RadioButton1.Checked Then
                ' Rows with rkv_id DRARALIO_DEF are never targets.
                sql = "select distinct rkv_id,jahr,brandbuch from t_brandschutzbuch where rkv_id not in ('DRARALIO_DEF')"

                dt = m_ds.RunQuery(sql)
            ElseIf Me.RadioButton2.Checked Then
                sql = "select distinct rkv_id,jahr,brandbuch from t_brandschutzbuch where rkv_id not in ('DRARALIO_DEF')" & vbCrLf

                ' The trailing % matches every rkv_id starting with the selected liegid, so 12
                ' also matches 120.
                sql &= " and rkv_id like  '" & SqlText(Me.cbLieg.SelectedValue) & "%' and jahr='" & Me.tbJahr.Value.ToString & "'"

                dt = m_ds.RunQuery(sql)
            End If


            For Each r As DataRow In dt.Rows
                ' Looks in the target rkv_id and year for an entry with the definition's brandnr;
                ' whether one exists decides insert or update.
                sql = "select * from t_brandschutzbuch where  rkv_id='" & SqlText(r.Item("rkv_id")) & "' and jahr='" & SqlText(r.Item("jahr")) & "'  and brandnr='" & SqlText(dtDef.Rows(0).Item("brandnr")) & "'"

                Dim dtInner = m_ds.RunQuery(sql)


                Dim sm As InsertUpateManager
                sm = New InsertUpateManager(m_ds, "T_Brandschutzbuch")
                sm.AddDataParameter("Brandbuch", r.Item("brandbuch").ToString)
                sm.AddDataParameter("brandtyp", dtDef.Rows(0).Item("brandtyp").ToString)
                sm.AddDataParameter("docanzahl", dtDef.Rows(0).Item("docanzahl"))
                sm.AddDataParameter("link", dtDef.Rows(0).Item("link").ToString)
                sm.AddDataParameter("brandeintrag", dtDef.Rows(0).Item("brandeintrag").ToString)
                sm.AddDataParameter("sortierung", dtDef.Rows(0).Item("sortierung").ToString)
                sm.AddDataParameter("brandnr", dtDef.Rows(0).Item("brandnr").ToString)

                If dtInner.Rows.Count = 0 Then
                    sm.AddDataParameter("DefID", dtDef.Rows(0).Item("AutoId"))
                    sm.AddDataParameter("rkv_id", r.Item("rkv_id"))
                    sm.AddDataParameter("jahr", r.Item("jahr"))
                    sm.PerformInsert()
                Else
                    sm.AddDataParameter("DefID", dtDef.Rows(0).Item("AutoId"))
                    ' Only the first matching row is updated; any further duplicates keep their
                    ' old values.
                    sm.AddWhereParameter("AutoId", dtInner.Rows(0).Item("AutoId"))
                    sm.AddWhereParameter("rkv_id", r.Item("rkv_id"))
                    sm.AddWhereParameter("jahr", r.Item("jahr"))
                    sm.PerformUpdate()

                End If
            Next
            MsgBox("Abgleich durchgeführt", MsgBoxStyle.Information)
        Catch ex As Exception
            ' The success message is skipped, and rows already written before the failure stay
            ' changed.
            LogError(GetType(fDefAbgleich), "Fehler beim Abgleich der Daten.", ex)
        End Try

    End Sub
End Class
