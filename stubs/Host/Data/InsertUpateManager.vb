' Stand-in for the host's TORTERIO.BLL.InsertUpateManager: a parameterised INSERT or UPDATE of one table.
Namespace TORTERIO.BLL

    Public Class InsertUpateManager

        Public Sub New(ds As TORTERIO.XMLStructure.TORTERIODataSource, table As String)
        End Sub

        Public Sub AddDataParameter(column As String, value As Object)
            Throw New NotImplementedException()
        End Sub

        Public Sub AddWhereParameter(column As String, value As Object)
            Throw New NotImplementedException()
        End Sub

        Public Function PerformInsert() As Integer
            Throw New NotImplementedException()
        End Function

        Public Function PerformUpdate() As Integer
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
