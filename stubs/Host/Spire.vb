' Stand-in for Spire.DataExport's XLS export: runs the command and writes its rows to an .xls file through NPOI.
Namespace Spire.DataExport.Common
    Public Enum ActionType
        None = 0
        OpenView = 1
    End Enum
End Namespace

Namespace Spire.DataExport.XLS

    Public Enum CellColor
        Black
        Blue
    End Enum

    Public Enum XlsFontUnderline
        None
        [Single]
    End Enum

    Public Enum HorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum VerticalAlignment
        Top
        Center
        Bottom
    End Enum

    Public Class XlsFont
        Public Property Name As String
        Public Property Bold As Boolean
        Public Property Size As Single
        Public Property Color As CellColor
        Public Property Underline As XlsFontUnderline
    End Class

    Public Class XlsAlignment
        Public Property Horizontal As HorizontalAlignment
        Public Property Vertical As VerticalAlignment
    End Class

    Public Class XlsFormat
        Public ReadOnly Property Font As New XlsFont
        Public ReadOnly Property Alignment As New XlsAlignment
    End Class

    Public Class XlsSheetOptions
        Public ReadOnly Property AggregateFormat As New XlsFormat
        Public ReadOnly Property CustomDataFormat As New XlsFormat
        Public ReadOnly Property DefaultFont As New XlsFont
        Public ReadOnly Property FooterFormat As New XlsFormat
        Public ReadOnly Property HeaderFormat As New XlsFormat
        Public ReadOnly Property HyperlinkFormat As New XlsFormat
        Public ReadOnly Property NoteFormat As New XlsFormat
        Public ReadOnly Property TitlesFormat As New XlsFormat
    End Class

    Public Class DataFormats
        Public Property CultureName As String
        Public Property Currency As String
        Public Property DateTime As String
        Public Property Float As String
        Public Property [Integer] As String
        Public Property Time As String
    End Class

    Public Class CellExport
        Public Property ActionAfterExport As Common.ActionType
        Public Property AutoFitColWidth As Boolean
        Public ReadOnly Property DataFormats As New DataFormats
        Public ReadOnly Property SheetOptions As New XlsSheetOptions
        Public Property SQLCommand As IDbCommand
        Public Property FileName As String

        ''' <summary>Runs SQLCommand, writes its rows under a header row to FileName (.xls) and, with OpenView, opens the file.</summary>
        Public Sub SaveToFile()
            Dim data As New DataTable()
            Using reader As IDataReader = SQLCommand.ExecuteReader()
                data.Load(reader)
            End Using
            ' SheetOptions (header, title and other fonts and alignments) and DataFormats can be
            ' set on this stub but are never read here, so the sheet gets plain values;
            ' Spire.DataExport applies these settings to the exported cells.
            TORTERIO.BLL.DatenExport.XlsWriter.Write(data, FileName, True, 1, 1, AutoFitColWidth)
            If ActionAfterExport = Common.ActionType.OpenView Then TORTERIO.BLL.Documents.DocumentHelper.OpenFile(FileName, False)
        End Sub
    End Class

End Namespace
