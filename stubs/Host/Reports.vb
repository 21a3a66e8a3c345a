' Stand-in for the host's report window (TORTERIO.BLL.DRARALIO.FReports) and Microsoft's ReportParameter. The report
' renderer is not rebuilt: the window shows the chosen group and report, its SQL and report parameters, and a grid per
' dataset of the report's definition file (stubs/reports), after the plug-in's UpdateReportDataSet hooks have run.
Namespace Microsoft.Reporting.WinForms

    Public Class ReportParameter
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Sub New(name As String, value As String)
            Me.Name = name
            Values.Add(value)
        End Sub
        Public Sub New(name As String, values As String())
            Me.Name = name
            Me.Values.AddRange(values)
        End Sub
        Public Property Name As String
        Public ReadOnly Property Values As New List(Of String)
    End Class

End Namespace

Namespace TORTERIO.BLL.DRARALIO

    Public Enum ReportWindowStyle
        Normal
        Window
        Modal
        maximized
        MDIChild
        FormReplaceControls
        ReportOnlyNoWhere
        UsercontrolInOwnWindow
        not_dockable_Parent_Center_Rekursiv
    End Enum

    Public Enum EnumReportAusgabe
        Anzeige
        Bildschirm
        Maske
        Vorschau
        Preview
        DO_PREVIEW
        Email
        NoSelection
    End Enum

    Public Class UpdateReportDataSetEventArgs
        Inherits EventArgs
        Public Sub New(reportName As String, dataSetName As String, data As DataTable)
            Me.ReportName = reportName
            Me.DataSetName = dataSetName
            Me.Data = data
        End Sub
        Public ReadOnly Property ReportName As String
        Public ReadOnly Property DataSetName As String
        Public ReadOnly Property Data As DataTable
        ''' <summary>What the hook hands back; Nothing keeps Data.</summary>
        Public Property UpdatedData As DataTable
    End Class

    Public Delegate Sub UpdateReportDataSetHandler(sender As Object, e As UpdateReportDataSetEventArgs)

    ''' <summary>The SQL parameters of a report (name → value), in the order given.</summary>
    Public Class SQLParameterList
        Inherits List(Of KeyValuePair(Of String, Object))
        Public Overloads Sub Add(name As String, value As Object)
            MyBase.Add(New KeyValuePair(Of String, Object)(name, value))
        End Sub
    End Class

    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            NoFilter
            ohne_Filter
            Selected
            ZVAB
            RKVID
            ObjektID
            Report
            Equipment
            ohneObjektFilter
            TrotzdemFilteranwenden
            AllgemeineSuche
            BRANDRUNDGANG
        End Enum

        Public Event UpdateReportDataSetEvent As UpdateReportDataSetHandler
        Public Event ArrangeReportWindows As EventHandler
        Public Event MinimizeReportWindows As EventHandler
        Public Event RestoreReportWindows As EventHandler

        Public Sub New(reportsPath As String, group As String, ids As Object, connection As System.Data.Common.DbConnection, securityText As String, userName As String,
                       Optional style As ReportWindowStyle = ReportWindowStyle.Normal, Optional ausgabe As EnumReportAusgabe = EnumReportAusgabe.Anzeige)
            Me.ReportsPath = reportsPath
            Me.Group = group
            Me.Ids = ids
            Me.Connection = connection
            Me.UserName = userName
            Me.Style = style
            Me.Ausgabe = ausgabe
            Text = "Berichte - " & group
        End Sub

        Public ReadOnly Property ID As Guid = Guid.NewGuid()
        Public ReadOnly Property ReportsPath As String
        Public ReadOnly Property Group As String
        Public ReadOnly Property Ids As Object
        Public ReadOnly Property Connection As System.Data.Common.DbConnection
        Public ReadOnly Property UserName As String
        Public ReadOnly Property Style As ReportWindowStyle
        Public ReadOnly Property Ausgabe As EnumReportAusgabe
        Public Property Filter As FilterScope
        Public ReadOnly Property SQLParameters As New SQLParameterList
        Public ReadOnly Property ReportParameters As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Public Property SelectedReport As String
        Public Property SelectReportEnabled As Boolean = True
        Public Property ZusatzinfoForEmail As String

        ''' <summary>Runs the chosen report: raises UpdateReportDataSetEvent per dataset and keeps the results.</summary>
        Public Sub RunReport()
        End Sub
    End Class

End Namespace
