' Stand-in for the host's data source (TORTERIO.XMLStructure.TORTERIODataSource): SQL Server is replaced by
' PostgreSQL through Npgsql; every statement runs through TSqlRewrite first.
Imports System.Data.Common

Namespace TORTERIO.XMLStructure

    Public Class TORTERIODataSource

        Public Sub New(name As String, connectionString As String)
            Me.Name = name
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property ConnectionString As String

        Public ReadOnly Property Connection As DbConnection
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Public Function OpenConnection() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Sub CloseConnection()
            Throw New NotImplementedException()
        End Sub

        Public Sub BeginTransaction()
            Throw New NotImplementedException()
        End Sub

        Public Sub CommitTransaction()
            Throw New NotImplementedException()
        End Sub

        Public Sub RollbackTransaction()
            Throw New NotImplementedException()
        End Sub

        Public Function RunQuery(sql As String, ParamArray parameters() As DbParameter) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function ExcecuteNonQuery(sql As String, ParamArray parameters() As DbParameter) As Integer
            Throw New NotImplementedException()
        End Function

        Public Function GetFirstRow(sql As String, ParamArray parameters() As DbParameter) As DataRow
            Throw New NotImplementedException()
        End Function

        Public Function GetValue(sql As String, ParamArray parameters() As DbParameter) As Object
            Throw New NotImplementedException()
        End Function

        Public Function GetNewParameter(name As String, value As Object) As DbParameter
            Throw New NotImplementedException()
        End Function

        Public Function GetDataAdapter(command As IDbCommand) As DbDataAdapter
            Throw New NotImplementedException()
        End Function

        Public Sub ExcecuteProcedure(name As String, parameters() As DbParameter)
            Throw New NotImplementedException()
        End Sub

    End Class

    ''' <summary>The host's open project: holds the registered data sources by name.</summary>
    Public Class XMLProject
        Public Shared Property ActiveProject As XMLProject
        Private ReadOnly m_DataSources As New Dictionary(Of String, TORTERIODataSource)(StringComparer.OrdinalIgnoreCase)

        Public Property DefaultDataSource As TORTERIODataSource

        Public Sub AddDataSource(ds As TORTERIODataSource)
            m_DataSources(ds.Name) = ds
            If DefaultDataSource Is Nothing Then DefaultDataSource = ds
        End Sub

        Public Function GetDataSource(name As String) As TORTERIODataSource
            Dim ds As TORTERIODataSource = Nothing
            m_DataSources.TryGetValue(name, ds)
            Return ds
        End Function
    End Class

End Namespace
