' Stand-in for the host's process engine client (T_PM_EVROOT). The process engine itself is a host server and is
' not rebuilt: a process is its row of T_PM_EVROOT, open while statusnum <= 30.
Imports System.Xml
Imports System.Xml.Serialization
Imports TORTERIO.XMLStructure

Namespace TORTERIO.PM.Runtime.ClientInterface

    ''' <summary>The host's process engine client: a process is a row of T_PM_EVROOT keyed by (Bereich, SubBereich, EventSenderID).</summary>
    Public Class PMClient
        ''' <summary>statusnum of a running process (open: &lt;= 30).</summary>
        Friend Const StatusOpen As Integer = 10
        ''' <summary>statusnum of a process that ended with its work done (a closed work order).</summary>
        Friend Const StatusDone As Integer = 200
        ''' <summary>statusnum of an aborted process (BRSMain.AdminMenu.vb reads StatusNum = 300).</summary>
        Friend Const StatusAborted As Integer = 300

        ''' <summary>Starts a process of the key with the parameters (Termin, BrandschutzbuchQuartal) as xml; returns its id.</summary>
        Public Shared Function CreateEvent(ds As TORTERIODataSource, bereich As String, subBereich As String, key As Object, parameters As Object, userId As Integer) As Integer
            Return CInt(ds.GetValue("insert into t_pm_evroot (bereich, subbereich, eventsenderid, params, statusnum, crdat, cruid) values (@bereich, @subbereich, @key, @params, @status, getdate(), @uid) returning id",
                                ds.GetNewParameter("@bereich", bereich), ds.GetNewParameter("@subbereich", subBereich), ds.GetNewParameter("@key", CStr(key)),
                                ds.GetNewParameter("@params", ToXml(parameters)), ds.GetNewParameter("@status", StatusOpen), ds.GetNewParameter("@uid", userId)))
        End Function

        ''' <summary>Aborts the open processes of the key, then starts a new one.</summary>
        Public Shared Sub CreateEventAbortExsisting(ds As TORTERIODataSource, bereich As String, subBereich As String, key As Object, parameters As Object, userId As Integer)
            AbortEvent(ds, bereich, subBereich, key)
            CreateEvent(ds, bereich, subBereich, key, parameters, userId)
        End Sub

        ''' <summary>Aborts the open processes of the key.</summary>
        Public Shared Sub AbortEvent(ds As TORTERIODataSource, bereich As String, subBereich As String, key As Object)
            ds.ExcecuteNonQuery("update t_pm_evroot set statusnum = @aborted, chdat = getdate() where bereich = @bereich and subbereich = @subbereich and eventsenderid = @key and statusnum <= 30",
                                ds.GetNewParameter("@aborted", StatusAborted), ds.GetNewParameter("@bereich", bereich), ds.GetNewParameter("@subbereich", subBereich),
                                ds.GetNewParameter("@key", CStr(key)))
        End Sub

        ''' <summary>The parameters as an xml element named after their type (&lt;Termin&gt;&lt;ZUIDText&gt;…), without declaration and namespaces.</summary>
        Private Shared Function ToXml(parameters As Object) As String
            If parameters Is Nothing Then Return Nothing
            Dim names As New XmlSerializerNamespaces()
            names.Add("", "")
            Dim text As New IO.StringWriter()
            Using w As XmlWriter = XmlWriter.Create(text, New XmlWriterSettings With {.OmitXmlDeclaration = True})
                Dim serializer As New XmlSerializer(parameters.GetType())
                serializer.Serialize(w, parameters, names)
            End Using
            Return text.ToString()
        End Function
    End Class

End Namespace
