' Stand-in for the host's property and object layers (T_LIEGENSCHAFT, T_OBJEKT).
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL

    Public Class FMObjektLayer
        Public Shared Function GetAlleObjekteMitLiegenschaften(ds As TORTERIODataSource, onlyActive As Boolean, orderBy As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetAlleObjekteMitLiegenschaftenMitAllenObjekten(ds As TORTERIODataSource, onlyActive As Boolean) As DataTable
            Throw New NotImplementedException()
        End Function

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

        Public Shared Function GetObjektDaten(ds As TORTERIODataSource, rkvId As String, withBreak As Boolean) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetObjektDatenAlle(ds As TORTERIODataSource, rkvId As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetObjektVerantwortlicheByKategorie(ds As TORTERIODataSource, kategorie As String, rkvId As String) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class FMLiegenschaftsLayer
        Public Shared Function GetAlleLiegenschaften(ds As TORTERIODataSource, orderBy As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLiegDaten(ds As TORTERIODataSource, liegId As String) As DataRow
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLiegDaten(ds As TORTERIODataSource, liegId As String, withName As Boolean, withAddress As Boolean) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLiegDatenByLIEGID(ds As TORTERIODataSource, liegId As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetObjekttypenDistinct(ds As TORTERIODataSource) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
