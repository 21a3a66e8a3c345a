' Stand-in for the host's global search (TORTERIO.Search): providers register with the plug-in manager, the host
' asks for their parameters, builds the WHERE clause from what the user entered and shows the result list.
Imports System.Data.Common

Namespace TORTERIO

    Public Enum SearchTypeEnum
        Text = 0
        Bool = 1
    End Enum

End Namespace

Namespace TORTERIO.Search

    Public Interface ISearchParameter
        Enum Dataxs
            Equal = 0
            [Like] = 1
        End Enum
        Enum Operand
            Equal = 0
            [Like] = 1
            GreaterThanOrEqual = 2
            LessThanOrEqual = 3
        End Enum
        ReadOnly Property Name As String
        ReadOnly Property Caption As String
        ReadOnly Property DataType As Type
        Property Value As Object
        Property SQLOperand As Operand
    End Interface

    Public Class SearchParameter
        Implements ISearchParameter

        ''' <summary>A text parameter compared with its column by LIKE (useLike) or by equality.</summary>
        Public Sub New(name As String, caption As String, dataType As Type, defaultValue As Object, useLike As Boolean)
            Me.New(name, caption, dataType, If(useLike, ISearchParameter.Dataxs.Like, ISearchParameter.Dataxs.Equal), "", False, name)
            Value = defaultValue
        End Sub

        Public Sub New(name As String, caption As String, dataType As Type, compare As ISearchParameter.Dataxs, description As String, required As Boolean, column As String)
            m_Name = name
            m_Caption = caption
            m_DataType = dataType
            Me.Compare = compare
            Me.Description = description
            Me.Column = column
            SQLOperand = If(compare = ISearchParameter.Dataxs.Like, ISearchParameter.Operand.Like, ISearchParameter.Operand.Equal)
        End Sub

        ''' <summary>A parameter compared with an SQL expression instead of a column.</summary>
        Public Sub New(name As String, caption As String, dataType As Type, compare As ISearchParameter.Dataxs, searchType As SearchTypeEnum, sqlExpression As String)
            Me.New(name, caption, dataType, compare, "", False, name)
            Me.SQLExpression = sqlExpression
        End Sub

        Private ReadOnly m_Name As String
        Private ReadOnly m_Caption As String
        Private ReadOnly m_DataType As Type

        Public ReadOnly Property Name As String Implements ISearchParameter.Name
            Get
                Return m_Name
            End Get
        End Property
        Public ReadOnly Property Caption As String Implements ISearchParameter.Caption
            Get
                Return m_Caption
            End Get
        End Property
        Public ReadOnly Property DataType As Type Implements ISearchParameter.DataType
            Get
                Return m_DataType
            End Get
        End Property
        Public Property Value As Object Implements ISearchParameter.Value
        Public Property SQLOperand As ISearchParameter.Operand Implements ISearchParameter.SQLOperand
        Public Property Compare As ISearchParameter.Dataxs
        Public Property Description As String
        Public Property Column As String
        Public Property SQLExpression As String
    End Class

    Public Interface ISearchResultList
        ReadOnly Property Data As DataTable
    End Interface

    ''' <summary>The result list: columns with caption and visibility, and the found rows.</summary>
    Public Class SearchResult
        Implements ISearchResultList
        Public ReadOnly Property Data As New DataTable Implements ISearchResultList.Data
        Public ReadOnly Property Captions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Property VisibleColumns As New List(Of String)
    End Class

    Public MustInherit Class SearchProviderBase
        Protected m_Id As Guid
        Protected m_Name As String
        Protected m_DisplayName As String
        Protected m_Description As String
        Protected m_PluginName As String
        Protected m_PluginIcon As Image
        Protected m_SortDateColumn As String
        Protected m_ItemIDColumn As String
        Protected m_ItemTitleColumn As String
        Protected m_Parameters As List(Of ISearchParameter)

        Public ReadOnly Property Id As String
            Get
                Return m_Id.ToString()
            End Get
        End Property
        Public ReadOnly Property DisplayName As String
            Get
                Return m_DisplayName
            End Get
        End Property
        Public ReadOnly Property Parameters As List(Of ISearchParameter)
            Get
                Return m_Parameters
            End Get
        End Property

        Public MustOverride Function Search(parameter As List(Of ISearchParameter)) As ISearchResultList

        ''' <summary>
        ''' Builds "cond and cond …" (withAnd) or "cond or cond …" from the parameters that have a value; each value
        ''' becomes a parameter made by createParameter. Placeholders $JAHR$, $VORJAHR$, $NACHJAHR$ become years.
        ''' The caller puts the clause after its own WHERE/AND.
        ''' </summary>
        Protected Function GetSQLWhere(parameter As List(Of ISearchParameter), withAnd As Boolean, createParameter As Func(Of String, Object, DbParameter)) As Tuple(Of String, List(Of DbParameter))
            Dim parts As New List(Of String)
            Dim dbParameters As New List(Of DbParameter)
            For Each p As ISearchParameter In parameter
                Dim value As Object = p.Value
                If value Is Nothing OrElse value Is DBNull.Value OrElse value.ToString() = "" Then Continue For
                Dim sp As SearchParameter = TryCast(p, SearchParameter)
                Dim target As String = If(sp IsNot Nothing AndAlso Not String.IsNullOrEmpty(sp.SQLExpression), "(" & sp.SQLExpression & ")", If(sp IsNot Nothing, sp.Column, p.Name))
                If TypeOf value Is String Then
                    value = value.ToString().Replace("$VORJAHR$", (Now.Year - 1).ToString()).Replace("$NACHJAHR$", (Now.Year + 1).ToString()).Replace("$JAHR$", Now.Year.ToString())
                End If
                If TypeOf value Is Boolean Then value = If(CBool(value), 1, 0)
                Dim paramName As String = "@sp_" & p.Name.Replace(".", "_")
                Select Case p.SQLOperand
                    Case ISearchParameter.Operand.Like
                        parts.Add(target & " like " & paramName)
                        value = "%" & value.ToString() & "%"
                    Case ISearchParameter.Operand.GreaterThanOrEqual
                        parts.Add(target & " >= " & paramName)
                    Case ISearchParameter.Operand.LessThanOrEqual
                        parts.Add(target & " <= " & paramName)
                    Case Else
                        parts.Add(target & " = " & paramName)
                End Select
                dbParameters.Add(createParameter(paramName, value))
            Next
            Dim where As String = String.Join(If(withAnd, " and ", " or "), parts)
            If parts.Count > 1 Then where = "(" & where & ")"
            Return Tuple.Create(where, dbParameters)
        End Function

        Protected Sub AddResultColumn(result As SearchResult, name As String, caption As String, dataType As Type, visible As Boolean)
            result.Data.Columns.Add(name, dataType)
            result.Captions(name) = caption
            If visible Then result.VisibleColumns.Add(name)
        End Sub

        ''' <summary>Copies the rows of data into the result's columns (by name; values converted to the column type).</summary>
        Protected Sub DataToResult(data As DataTable, result As SearchResult)
            For Each row As DataRow In data.Rows
                Dim r As DataRow = result.Data.NewRow()
                For Each c As DataColumn In result.Data.Columns
                    If data.Columns.Contains(c.ColumnName) AndAlso Not row.IsNull(c.ColumnName) Then
                        r(c) = Convert.ChangeType(row(c.ColumnName), c.DataType)
                    End If
                Next
                result.Data.Rows.Add(r)
            Next
        End Sub
    End Class

End Namespace
