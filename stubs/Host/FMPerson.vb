' Stand-in for the host's person layer (T_FMS_Person) and list-layout store (FMWPFLayer, t_fm_listenansicht).
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL

    Public Class FMPerson
        ''' <summary>The names (ident, else "Familienname Vorname") of a list of PNRs, joined by the same separator.</summary>
        Public Shared Function PNRs2Names(ds As TORTERIODataSource, pnrs As String, separator As String) As String
            Dim names As New List(Of String)
            For Each pnr As String In If(pnrs, "").Split(New String() {separator}, StringSplitOptions.RemoveEmptyEntries)
                Dim row As DataRow = ds.GetFirstRow("select ident, fnam, vnam from t_fms_person where pnr = @pnr", ds.GetNewParameter("@pnr", pnr.Trim()))
                If row Is Nothing Then
                    names.Add(pnr.Trim())
                ElseIf row("ident").ToString().Trim() <> "" Then
                    names.Add(row("ident").ToString().Trim())
                Else
                    names.Add((row("fnam").ToString().Trim() & " " & row("vnam").ToString().Trim()).Trim())
                End If
            Next
            Return String.Join(separator, names)
        End Function

        ''' <summary>The phone extension (klappe) of a person from the telephone directory; withPrefix puts the main number (hauptnrbez) before it.</summary>
        Public Shared Function SelectKlappeFromPNR(ds As TORTERIODataSource, pnr As Object, withPrefix As Boolean) As String
            If pnr Is Nothing OrElse pnr Is DBNull.Value OrElse pnr.ToString().Trim() = "" Then Return ""
            Dim row As DataRow = ds.GetFirstRow("select hauptnrbez, klappe from t_telvz_vwmitarbeitererw where id = @pnr", ds.GetNewParameter("@pnr", pnr.ToString().Trim().TrimEnd(";"c)))
            If row Is Nothing Then Return ""
            If Not withPrefix Then Return row("klappe").ToString()
            Return FMLiegenschaftsLayer.JoinParts("-", row("hauptnrbez"), row("klappe"))
        End Function

        ''' <summary>A person's row (pnr, ident, fnam, vnam, email, hauptnrbez, klappe, handy); Nothing when there is none.</summary>
        Public Shared Function GetPersonErweitertByPNR(ds As TORTERIODataSource, pnr As String) As DataRow
            Return ds.GetFirstRow("select * from t_fms_person where pnr = @pnr", ds.GetNewParameter("@pnr", If(pnr, "").Trim()))
        End Function
    End Class

    ''' <summary>Saved list layouts: one value (Width, Index, …) per plug-in, view, user and column.</summary>
    Public Class FMWPFLayer
        Public Shared Sub SaveListenansicht(ds As TORTERIODataSource, plugIn As String, view As String, userId As Integer, column As String, [property] As String, value As Object)
            Dim keys() As Common.DbParameter = {ds.GetNewParameter("@plugin", plugIn), ds.GetNewParameter("@ansicht", view), ds.GetNewParameter("@userid", userId),
                                                ds.GetNewParameter("@spalte", column), ds.GetNewParameter("@eigenschaft", [property]), ds.GetNewParameter("@wert", CStr(value))}
            ds.ExcecuteNonQuery("delete from t_fm_listenansicht where plugin = @plugin and ansicht = @ansicht and userid = @userid and spalte = @spalte and eigenschaft = @eigenschaft", keys)
            ds.ExcecuteNonQuery("insert into t_fm_listenansicht (plugin, ansicht, userid, spalte, eigenschaft, wert) values (@plugin, @ansicht, @userid, @spalte, @eigenschaft, @wert)", keys)
        End Sub

        ''' <summary>Sets the saved Width and Index (display order) on the grid's columns.</summary>
        Public Shared Sub ApplyListenansicht(ds As TORTERIODataSource, plugIn As String, view As String, userId As Integer, dgv As DataGridView)
            Dim dt As DataTable = ds.RunQuery("select spalte, eigenschaft, wert from t_fm_listenansicht where plugin = @plugin and ansicht = @ansicht and userid = @userid order by eigenschaft desc, cast(wert as integer)",
                                              ds.GetNewParameter("@plugin", plugIn), ds.GetNewParameter("@ansicht", view), ds.GetNewParameter("@userid", userId))
            For Each r As DataRow In dt.Rows
                Dim col As DataGridViewColumn = dgv.Columns(r("spalte").ToString())
                If col Is Nothing Then Continue For
                Select Case r("eigenschaft").ToString().ToLowerInvariant()
                    Case "width" : col.Width = CInt(r("wert"))
                    Case "index" : MoveTo(col, Math.Min(CInt(r("wert")), dgv.Columns.Count - 1))
                End Select
            Next
        End Sub

        ''' <summary>Sets a column's display position; Mono's grid may put it one off, so the value is corrected and set again.</summary>
        Private Shared Sub MoveTo(col As DataGridViewColumn, target As Integer)
            Dim value As Integer = target
            For attempt As Integer = 1 To 3
                If col.DisplayIndex = target Then Exit For
                col.DisplayIndex = value
                value = Math.Max(0, Math.Min(col.DataGridView.Columns.Count - 1, value + target - col.DisplayIndex))
            Next
        End Sub
    End Class

End Namespace
