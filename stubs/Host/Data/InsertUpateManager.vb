' Stand-in for the host's TORTERIO.BLL.InsertUpateManager: a parameterised INSERT or UPDATE of one table.
' The statement is written as T-SQL ([table], [column], @parameters) and runs through the data source, so it
' is rewritten like every other statement, binds its values like GetNewParameter and joins the data
' source's open transaction.
Imports System.Data.Common

Namespace TORTERIO.BLL

    Public Class InsertUpateManager

        Private ReadOnly m_ds As TORTERIO.XMLStructure.TORTERIODataSource
        Private ReadOnly m_Table As String
        Private ReadOnly m_Data As New List(Of KeyValuePair(Of String, Object))
        Private ReadOnly m_Where As New List(Of KeyValuePair(Of String, Object))

        Public Sub New(ds As TORTERIO.XMLStructure.TORTERIODataSource, table As String)
            If ds Is Nothing Then Throw New ArgumentNullException(NameOf(ds))
            If String.IsNullOrWhiteSpace(table) Then Throw New ArgumentException("No table given.", NameOf(table))
            m_ds = ds
            m_Table = table.Trim()
        End Sub

        ''' <summary>A column to write. Naming a column again replaces its value.</summary>
        Public Sub AddDataParameter(column As String, value As Object)
            SetValue(m_Data, column, value)
        End Sub

        ''' <summary>A condition column = value of the UPDATE; several are joined with AND.</summary>
        Public Sub AddWhereParameter(column As String, value As Object)
            m_Where.Add(New KeyValuePair(Of String, Object)(CheckColumn(column), value))
        End Sub

        ''' <summary>INSERT INTO table (columns) VALUES (values). Returns the number of rows written.</summary>
        Public Function PerformInsert() As Integer
            If m_Data.Count = 0 Then Throw New InvalidOperationException("No columns to insert into " & m_Table & ".")
            Dim parameters As New List(Of DbParameter)
            Dim columns As New List(Of String)
            Dim values As New List(Of String)
            For i = 0 To m_Data.Count - 1
                columns.Add(Bracket(m_Data(i).Key))
                values.Add("@d" & i)
                parameters.Add(m_ds.GetNewParameter("@d" & i, m_Data(i).Value))
            Next
            Dim sql = "insert into " & Bracket(m_Table) & " (" & String.Join(", ", columns) & ") values (" & String.Join(", ", values) & ")"
            Return m_ds.ExcecuteNonQuery(sql, parameters.ToArray())
        End Function

        ''' <summary>UPDATE table SET columns WHERE conditions. Returns the number of rows changed.</summary>
        Public Function PerformUpdate() As Integer
            If m_Data.Count = 0 Then Throw New InvalidOperationException("No columns to update in " & m_Table & ".")
            Dim parameters As New List(Of DbParameter)
            Dim sets As New List(Of String)
            For i = 0 To m_Data.Count - 1
                sets.Add(Bracket(m_Data(i).Key) & " = @d" & i)
                parameters.Add(m_ds.GetNewParameter("@d" & i, m_Data(i).Value))
            Next
            Dim sql = "update " & Bracket(m_Table) & " set " & String.Join(", ", sets)
            If m_Where.Count > 0 Then
                Dim conditions As New List(Of String)
                For i = 0 To m_Where.Count - 1
                    conditions.Add(Bracket(m_Where(i).Key) & " = @w" & i)
                    parameters.Add(m_ds.GetNewParameter("@w" & i, m_Where(i).Value))
                Next
                sql &= " where " & String.Join(" and ", conditions)
            End If
            Return m_ds.ExcecuteNonQuery(sql, parameters.ToArray())
        End Function

        Private Shared Sub SetValue(list As List(Of KeyValuePair(Of String, Object)), column As String, value As Object)
            column = CheckColumn(column)
            For i = 0 To list.Count - 1
                If String.Equals(list(i).Key, column, StringComparison.OrdinalIgnoreCase) Then
                    list(i) = New KeyValuePair(Of String, Object)(column, value)
                    Return
                End If
            Next
            list.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Private Shared Function CheckColumn(column As String) As String
            If String.IsNullOrWhiteSpace(column) Then Throw New ArgumentException("No column given.")
            Return column.Trim().Trim("["c, "]"c)
        End Function

        ''' <summary>[name] in T-SQL; the rewrite turns it into the PostgreSQL name.</summary>
        Private Shared Function Bracket(name As String) As String
            Return "[" & name.Replace("]", "]]") & "]"
        End Function

    End Class

End Namespace
