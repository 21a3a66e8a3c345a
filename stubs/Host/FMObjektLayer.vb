' Stand-in for the host's property and object layers (T_LIEGENSCHAFT, T_OBJEKT, t_objekt_verantwortliche).
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL

    Public Class FMObjektLayer
        ''' <summary>
        ''' The objects with their property (liegid, objid, wirtschaftskoerper, bez, address columns and "adresse"); a
        ''' property without objects comes once with an empty objid. onlyActive leaves out closed properties
        ''' (aufgelassendatum set and not 0). Sorted by the column orderBy.
        ''' </summary>
        Public Shared Function GetAlleObjekteMitLiegenschaften(ds As TORTERIODataSource, onlyActive As Boolean, orderBy As String) As DataTable
            Dim dt As DataTable = ds.RunQuery("select l.liegid, isnull(o.objid, '') as objid, l.wirtschaftskoerper, o.bez, l.objekttyp, l.strasse, l.hausnr, l.plz, l.ort" &
                                              " from t_liegenschaft l left join t_objekt o on o.liegid = l.liegid" &
                                              " where " & ActiveFilter & " order by l.liegid, o.objid", ds.GetNewParameter("@alle", If(onlyActive, 0, 1)))
            FMLiegenschaftsLayer.AddAdresse(dt)
            Return FMLiegenschaftsLayer.Sorted(dt, orderBy)
        End Function

        ''' <summary>
        ''' A row for each property (rkvid = liegid, objid empty) and for each of its objects (rkvid = liegid-objid), with
        ''' liegid, objid, rkvid, namegesamt (name, key and object), wirtschaftskoerper and bez.
        ''' </summary>
        Public Shared Function GetAlleObjekteMitLiegenschaftenMitAllenObjekten(ds As TORTERIODataSource, onlyActive As Boolean) As DataTable
            Return ds.RunQuery("select l.liegid, '' as objid, l.liegid as rkvid, isnull(l.wirtschaftskoerper, '') + ' (' + l.liegid + ')' as namegesamt, l.wirtschaftskoerper, NULL as bez" &
                               " from t_liegenschaft l where " & ActiveFilter &
                               " union all" &
                               " select l.liegid, o.objid, l.liegid + '-' + o.objid, isnull(l.wirtschaftskoerper, '') + ' (' + l.liegid + '-' + o.objid + ') ' + isnull(o.bez, ''), l.wirtschaftskoerper, o.bez" &
                               " from t_liegenschaft l join t_objekt o on o.liegid = l.liegid where " & ActiveFilter &
                               " order by liegid, objid", ds.GetNewParameter("@alle", If(onlyActive, 0, 1)))
        End Function

        ''' <summary>A property is in use while aufgelassendatum is empty or 0 (as BRSMain.ListAndReportWindows.vb reads it).</summary>
        Private Const ActiveFilter As String = "(@alle = 1 or l.aufgelassendatum is null or l.aufgelassendatum = 0)"

        ''' <summary>The fire-safety officers and their deputies named in T_OBJEKT (pnr, ident), each once.</summary>
        Public Shared Function GetBrandschutzbeauftragteMitStv(ds As TORTERIODataSource, withEmptyRow As Boolean) As DataTable
            Return Persons(ds, "o.brand_beauf, ';', o.brand_vertret")
        End Function

        ''' <summary>The deputies named in T_OBJEKT (pnr, ident), each once.</summary>
        Public Shared Function GetBrandschutzbeauftragteStv(ds As TORTERIODataSource) As DataTable
            Return Persons(ds, "o.brand_vertret")
        End Function

        Private Shared Function Persons(ds As TORTERIODataSource, lists As String) As DataTable
            Return ds.RunQuery("select distinct p.pnr, p.ident from t_objekt o cross join lateral dbo.spsplitstring(concat(" & lists & "), ';') s" &
                               " join t_fms_person p on p.pnr = s.pnr order by p.ident")
        End Function

        ''' <summary>The object of a key "LIEGID-OBJID" as text: name, then street and house number (on a new line when withBreak); "" when there is none.</summary>
        Public Shared Function GetObjektDaten(ds As TORTERIODataSource, rkvId As String, withBreak As Boolean) As String
            Dim dt As DataTable = GetObjektDatenAlle(ds, rkvId)
            If dt.Rows.Count = 0 Then Return ""
            Dim r As DataRow = dt.Rows(0)
            Return FMLiegenschaftsLayer.JoinParts(If(withBreak, vbNewLine, ", "), r("bez"), FMLiegenschaftsLayer.JoinParts(" ", r("strasse"), r("hausnr")))
        End Function

        ''' <summary>The T_OBJEKT row of a key "LIEGID-OBJID" (no row for "-000", the whole property).</summary>
        Public Shared Function GetObjektDatenAlle(ds As TORTERIODataSource, rkvId As String) As DataTable
            Return ds.RunQuery("select * from t_objekt where liegid = @liegid and objid = @objid", ds.GetNewParameter("@liegid", Left(rkvId, 6)), ds.GetNewParameter("@objid", ObjId(rkvId)))
        End Function

        ''' <summary>
        ''' The persons responsible in a category for the object of the key (pnr, ident, Email): those of the object and
        ''' those of the whole property (objid '000'); for a property key ("LIEGID" or "LIEGID-000") those of all its objects.
        ''' </summary>
        Public Shared Function GetObjektVerantwortlicheByKategorie(ds As TORTERIODataSource, kategorie As String, rkvId As String) As DataTable
            Return ds.RunQuery("select v.liegid, v.objid, v.pnr, p.ident, p.email as Email from t_objekt_verantwortliche v left join t_fms_person p on p.pnr = v.pnr" &
                               " where v.kategorie = @kategorie and v.liegid = @liegid and (@objid = '000' or v.objid = @objid or v.objid = '000') order by v.id",
                               ds.GetNewParameter("@kategorie", kategorie), ds.GetNewParameter("@liegid", Left(rkvId, 6)), ds.GetNewParameter("@objid", ObjId(rkvId)))
        End Function

        ''' <summary>The object part of "LIEGID-OBJID"; "000" (the whole property) for a property key.</summary>
        Private Shared Function ObjId(rkvId As String) As String
            Return If(rkvId.Length > 7, Mid(rkvId, 8, 3), "000")
        End Function
    End Class

    Public Class FMLiegenschaftsLayer
        ''' <summary>All properties (liegid, wirtschaftskoerper, objekttyp, address columns, eigentuemer, WirtMitLiegId "name (liegid)"), sorted by the column orderBy.</summary>
        Public Shared Function GetAlleLiegenschaften(ds As TORTERIODataSource, orderBy As String) As DataTable
            Dim dt As DataTable = ds.RunQuery("select liegid, wirtschaftskoerper, objekttyp, strasse, hausnr, plz, ort, eigentuemer, isnull(wirtschaftskoerper, '') + ' (' + liegid + ')' as WirtMitLiegId from t_liegenschaft")
            Return Sorted(dt, orderBy)
        End Function

        ''' <summary>The T_LIEGENSCHAFT row of a property (the first six characters of a key); Nothing when there is none.</summary>
        Public Shared Function GetLiegDaten(ds As TORTERIODataSource, liegId As String) As DataRow
            Dim dt As DataTable = GetLiegDatenByLIEGID(ds, liegId)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
        End Function

        ''' <summary>A property as text: its name (Wirtschaftskörper), with " (liegid)" when withLiegId, then ", street no, zip town" when withAddress.</summary>
        Public Shared Function GetLiegDaten(ds As TORTERIODataSource, liegId As String, withLiegId As Boolean, withAddress As Boolean) As String
            Dim r As DataRow = GetLiegDaten(ds, liegId)
            If r Is Nothing Then Return ""
            Dim text As String = r("wirtschaftskoerper").ToString() & If(withLiegId, " (" & r("liegid").ToString() & ")", "")
            If withAddress Then text = JoinParts(", ", text, Adresse(r))
            Return text
        End Function

        ''' <summary>The T_LIEGENSCHAFT row of a property (the first six characters of a key) as a table.</summary>
        Public Shared Function GetLiegDatenByLIEGID(ds As TORTERIODataSource, liegId As String) As DataTable
            Return ds.RunQuery("select * from t_liegenschaft where liegid = @liegid", ds.GetNewParameter("@liegid", Left(liegId, 6)))
        End Function

        Public Shared Function GetObjekttypenDistinct(ds As TORTERIODataSource) As DataTable
            Return ds.RunQuery("select distinct objekttyp from t_liegenschaft where objekttyp is not null order by objekttyp")
        End Function

        ''' <summary>"street no, zip town" of a row with strasse, hausnr, plz, ort.</summary>
        Friend Shared Function Adresse(r As DataRow) As String
            Return JoinParts(", ", JoinParts(" ", r("strasse"), r("hausnr")), JoinParts(" ", r("plz"), r("ort")))
        End Function

        ''' <summary>Adds the column "adresse" to a table with the address columns.</summary>
        Friend Shared Sub AddAdresse(dt As DataTable)
            dt.Columns.Add("adresse", GetType(String))
            For Each r As DataRow In dt.Rows
                r("adresse") = Adresse(r)
            Next
            dt.AcceptChanges()
        End Sub

        ''' <summary>The non-empty parts joined by the separator.</summary>
        Friend Shared Function JoinParts(separator As String, ParamArray parts() As Object) As String
            Return String.Join(separator, parts.Select(Function(p) If(p Is Nothing OrElse p Is DBNull.Value, "", p.ToString().Trim())).Where(Function(p) p <> ""))
        End Function

        ''' <summary>The rows sorted by a column of the table (no sorting when orderBy is empty).</summary>
        Friend Shared Function Sorted(dt As DataTable, orderBy As String) As DataTable
            If String.IsNullOrEmpty(orderBy) Then Return dt
            dt.DefaultView.Sort = orderBy
            Dim result As DataTable = dt.DefaultView.ToTable()
            result.AcceptChanges()
            Return result
        End Function
    End Class

End Namespace
