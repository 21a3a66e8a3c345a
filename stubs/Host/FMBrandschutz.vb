' Stand-in for the host's fire-safety helpers (TORTERIO.BLL.FMBrandschutz): officers, defect work orders, dates.
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL

    Public Class FMBrandschutz
        ''' <summary>Whether logbooks are kept per object instead of per property (host setting).</summary>
        Public Shared Function isBSBObjectDependent() As Boolean
            Return PropertyService.Get(Of Boolean)("RKVView.Brandschutz.Objektabhaengig", False)
        End Function

        ''' <summary>The ";"-list of the fire-safety officers of an object, or of all objects of the property when objId is "".</summary>
        Public Shared Function GetBsb(ds As TORTERIODataSource, liegId As String, objId As String) As String
            Return Officers(ds, "brand_beauf", liegId, objId)
        End Function

        ''' <summary>The ";"-list of the deputies of all objects of the property.</summary>
        Public Shared Function GetBsbSTV(ds As TORTERIODataSource, liegId As String) As String
            Return Officers(ds, "brand_vertret", liegId, "")
        End Function

        Private Shared Function Officers(ds As TORTERIODataSource, column As String, liegId As String, objId As String) As String
            Dim dt As DataTable = ds.RunQuery("select distinct s.pnr from t_objekt o cross join lateral dbo.spsplitstring(o." & column & ", ';') s" &
                                              " where o.liegid = @liegid and (@objid = '' or o.objid = @objid) order by s.pnr",
                                              ds.GetNewParameter("@liegid", liegId), ds.GetNewParameter("@objid", If(objId, "")))
            Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        End Function

        Public Shared Sub CloseMangelAuftrag(ds As TORTERIODataSource, mangelId As Integer, assignType As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub CreateMangelCreatedPMEvent(ds As TORTERIODataSource, mangelId As Integer, assignType As String, userId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function GetTermineByBrandAutoIDKorrekteTexte(ds As TORTERIODataSource, brandAutoId As Object, liegId As String) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
