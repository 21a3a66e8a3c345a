' Stand-in for the host's process engine client (T_PM_EVROOT).
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Namespace TORTERIO.PM.Runtime.ClientInterface

    ''' <summary>The host's process engine client: a process is a row of T_PM_EVROOT keyed by (Bereich, SubBereich, EventSenderID).</summary>
    Public Class PMClient
        Public Shared Sub CreateEvent(ds As TORTERIODataSource, bereich As String, subBereich As String, key As Object, parameters As Object, userId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub CreateEventAbortExsisting(ds As TORTERIODataSource, bereich As String, subBereich As String, key As Object, parameters As Object, userId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AbortEvent(ds As TORTERIODataSource, bereich As String, subBereich As String, key As Object)
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace
