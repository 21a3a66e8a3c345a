' Stand-ins for the host's dialogs and helpers the plug-in opens: person pickers, row pickers, the lookup editor,
' the table print, the Excel export and the column description used by the pickers.
Imports TORTERIO.XMLStructure

Namespace TORTERIO

    ''' <summary>A grid column whose cells are links.</summary>
    Public Class TORTERIO_LinkColumn
        Inherits DataGridViewLinkColumn
    End Class

End Namespace

Namespace TORTERIO.BLL

    ''' <summary>The columns a picker shows: name, header, bound field, width, size mode.</summary>
    Public Class dtSpalten
        Public Class Spalte
            Public Property Name As String
            Public Property Header As String
            Public Property DataProperty As String
            Public Property Width As Integer
            Public Property AutoSize As DataGridViewAutoSizeColumnMode
        End Class

        Public ReadOnly Property Spalten As New List(Of Spalte)

        Public Sub AddNeueSpalte(name As String, header As String, dataProperty As String, width As Integer, autoSize As DataGridViewAutoSizeColumnMode)
            Spalten.Add(New Spalte With {.Name = name, .Header = header, .DataProperty = dataProperty, .Width = width, .AutoSize = autoSize})
        End Sub
    End Class

    ''' <summary>Lets the user tick rows of a table; AuswahlString is the chosen values of the key column joined by ";".</summary>
    Public Class FAuswahl
        Inherits Form

        Public Sub New(ds As TORTERIODataSource, title As String, icon As Icon, caption As String, data As DataTable, columns As dtSpalten, keyColumn As String)
            Throw New NotImplementedException()
        End Sub

        Public Property RueckgabeNumericOrString As EnumRueckgabeNumericOrString
        Public Property AuswahlString As String = ""
    End Class

    ''' <summary>Edits the rows of one column of a plug-in table (add, change, delete).</summary>
    Public Class FEintragAdd
        Inherits Form

        Public Sub New(ds As TORTERIODataSource, title As String, caption As String, table As String, column As String, keyColumn As String, columns As dtSpalten)
            Throw New NotImplementedException()
        End Sub

        Public Property WhereBedingungSQL As String = ""
        Public ReadOnly Property ZusatzFuerInsertStatements As New Dictionary(Of String, Object)
        Public Property UseZusatzSpalteFuerVorhandenAbfrage As Boolean
        Public Property EnumModulUnterscheidung As Enum_ModulUnterscheidung
    End Class

    ''' <summary>Edits the values of one lookup (T_FM_LOOKUP bereich/subbereich/name).</summary>
    Public Class FLookup
        Inherits Form

        Public Sub New(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String, userId As Integer, valueColumn As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>The values of one lookup (display_name, value_str).</summary>
        Public Shared Function GetLookupWerte(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class

    ''' <summary>The lookup editor as a control (hosted in a form by the plug-in).</summary>
    Public Class LookupBearbeiten
        Inherits UserControl

        Public Sub New(ds As TORTERIODataSource, userId As Integer, bereich As String, subBereich As String, name As String)
            Throw New NotImplementedException()
        End Sub
    End Class

    ''' <summary>Picks persons (T_FMS_Person); PNRs and Names are ";"-lists.</summary>
    Public Class FPersauswahl
        Inherits Form

        Public Enum ExternalActions
            AllMitarbeiter = 0
        End Enum

        Public Sub New(ds As TORTERIODataSource, pnrs As String, maxCount As Integer, actions As ExternalActions)
            Throw New NotImplementedException()
        End Sub

        Public Property ShowVirtuellePersonen As Boolean
        Public Property PNRs As String = ""
        Public Property Names As String = ""
    End Class

    ''' <summary>Picks a room of the host's location tree; ToString is the chosen room id.</summary>
    Public Class StandortSelector
        Inherits Form

        Public Sub New(ds As TORTERIODataSource, roomId As String, multiSelect As Boolean)
            Throw New NotImplementedException()
        End Sub

        Public Property NonModualDialogResult As Boolean
    End Class

    ''' <summary>Prints a grid as a table (a plain print stand-in that renders the grid's rows).</summary>
    Public Class Tabelle_Ausdrucken
        Public Property Titel As String = ""
        Public Property SubTitel As String = ""
        Public Property UseLogoRight As Boolean
        Public Property ShowLogoRight As Boolean

        Public Sub Ausdrucken(dgv As DataGridView)
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace

Namespace TORTERIO.BLL.Persons

    ''' <summary>The host's person picker over T_FMS_Person; PNRs and Names are ";"-lists of the chosen persons.</summary>
    Public Class PersonSelector
        Public Enum FormContent
            General
            PersonsOnly
            PNROnly
            PNR_Ident
            AllePersonen
        End Enum

        Public Enum FormInitialState
            Empty
            UseTagValues
            DisplayCompactOverview
            NameSearch
        End Enum

        Public Enum ExternalActions
            DisableAllExternalActions
            ActivateAllTabs
            InsertUpdate
            FullVisibilityForTandFMPersons
        End Enum

        Public Sub New()
        End Sub

        Public Sub New(pnrs As String, maxCount As Integer, ds As TORTERIODataSource, content As FormContent, Optional initialState As FormInitialState = FormInitialState.UseTagValues,
                       Optional actions As ExternalActions = ExternalActions.DisableAllExternalActions, Optional filter As Object = Nothing)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Picks from the persons of the given table.</summary>
        Public Sub New(pnrs As String, maxCount As Integer, ds As TORTERIODataSource, table As String)
            Me.New(pnrs, maxCount, ds, FormContent.General)
        End Sub

        Public Property ShowVirtuellePersonen As Boolean

        Public Property PNRs As String = ""
        Public Property Names As String = ""

        Public Function ShowSelector(owner As IWin32Window) As DialogResult
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace

Namespace TORTERIO.BLL.DatenExport

    ''' <summary>Exports a table to an Excel sheet.</summary>
    Public Class ExcelExport
        Public Sub New(data As DataTable)
            Me.Data = data
        End Sub

        Public ReadOnly Property Data As DataTable
        Public Property ShowUeberschrift As Boolean = True
        Public Property AutoSpaltenbreite As Boolean = True
        Public Property Startzeile As Integer = 1
        Public Property Startspalte As Integer = 1
        Public Property FileName As String

        Public Sub ExportData()
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace

Namespace TORTERIO.BLL.Localization

    ''' <summary>The host's text resources: a key without a translation gives its last part.</summary>
    Public Class TORTERIOResourceManager
        Public Shared ReadOnly Property SR As New TORTERIOResourceManager

        Public Function GetResource(key As String) As String
            Dim i As Integer = key.LastIndexOf("$"c)
            Return If(i >= 0, key.Substring(i + 1), key)
        End Function
    End Class

End Namespace
