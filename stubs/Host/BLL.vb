' Stand-in for the host's business layer over its own tables (T_LIEGENSCHAFT, T_OBJEKT, T_FMS_Person, T_FM_TERMINE,
' T_PM_EVROOT, T_FM_LOOKUP, the document tables, …): only the members the plug-in calls.
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL

    Public Enum Enum_ModulUnterscheidung
        Allgemein = 0
        BSK = 1
    End Enum

    Public Enum EnumRueckgabeNumericOrString
        NurNumeric = 0
        NurString = 1
    End Enum

    Public Class FMCommon

        Public Shared Sub AddTextboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, maxLength As Integer, width As Integer,
                                               Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                               Optional visible As Boolean = True, Optional format As String = "", Optional alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft,
                                               Optional font As Font = Nothing)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddCheckboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                                Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                                Optional visible As Boolean = True, Optional threeState As Boolean = False)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddCmbBoxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer, dataSource As Object, displayMember As String, valueMember As String,
                                              Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                              Optional visible As Boolean = True, Optional format As String = "", Optional alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDatumColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                             Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                             Optional visible As Boolean = True, Optional format As String = "", Optional alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddLinkColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                            Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyRead As Boolean = False,
                                            Optional visible As Boolean = True)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddImageColumnToDG(dg As DataGridView, name As String, image As Image, width As Integer, Optional header As String = Nothing)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeleteColumnToDG(dg As DataGridView)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddEditColumnToDG(dg As DataGridView)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function CheckDBNull(Of T)(value As Object, defaultValue As T) As T
            Throw New NotImplementedException()
        End Function

        Public Shared Function FromX14Date(value As String) As DateTime?
            Throw New NotImplementedException()
        End Function

        Public Shared Function ToX14Date(value As DateTime) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function ToX14DateNulled(value As Object) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetEmailFromPNR(ds As TORTERIODataSource, pnr As String, onlyFirst As Boolean, defaultValue As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetIdentFromPNR(ds As TORTERIODataSource, pnr As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetIdentsFromPNRs(ds As TORTERIODataSource, pnrs As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLookup(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetMaxAutoIDFromTable(ds As TORTERIODataSource, table As String, column As String) As Integer
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetMitarbeiterDaten(ds As TORTERIODataSource, pnr As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function ImageFromBuffer(buffer As Byte()) As Image
            Throw New NotImplementedException()
        End Function

        Public Shared Function ResizeImage(image As Image, size As Size, keepAspect As Boolean) As Image
            Throw New NotImplementedException()
        End Function

        Public Shared Sub InsertIntoHistory(ds As TORTERIODataSource, bereich As String, aktion As String, titel As String, text As String, userId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub InsertLeerzeileToDatatable(dt As DataTable, valueColumn As String, displayColumn As String, text As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function minToTime(minutes As Single, withUnit As Boolean) As String
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class FMDocuments
        Public Shared Sub CreateCategory(ds As TORTERIODataSource, categoryId As String, name As String, key As String, display As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub CreateWord(ds As TORTERIODataSource, categoryId As Integer, wordId As Integer, name As String)
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class FMTerminLayer
        Public Shared Sub DeleteDateValues(ds As TORTERIODataSource, bereich As String, kategorie As Object, Optional zuid As Object = Nothing, Optional zuidText As Object = Nothing)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function FromX14Date(value As String) As DateTime?
            Throw New NotImplementedException()
        End Function

        Public Shared Sub HandleTerminEvent(ds As TORTERIODataSource, termin As PM.Parameters.Termin, userId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function LoadDateValues(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String) As PM.Parameters.Termin
            Throw New NotImplementedException()
        End Function

        ''' <summary>Stores one reminder date (erinnerung) of a key.</summary>
        Public Shared Sub SaveDates(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String, erinnerung As Object, tag As String, beschreibung As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Stores reminder, last and next date, interval and unit of a key.</summary>
        Public Shared Sub SaveDates(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String, erinnerung As DateTime?, letzte As DateTime?, naechste As DateTime?,
                                    intervall As Object, einheit As Object, tag As String, beschreibung As String)
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class FMBrandschutz
        Public Shared Function isBSBObjectDependent() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetBsb(ds As TORTERIODataSource, liegId As String, objId As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetBsbSTV(ds As TORTERIODataSource, liegId As String) As String
            Throw New NotImplementedException()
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

    Public Class FMObjektLayer
        Public Shared Function GetAlleObjekteMitLiegenschaften(ds As TORTERIODataSource, onlyActive As Boolean, orderBy As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetAlleObjekteMitLiegenschaftenMitAllenObjekten(ds As TORTERIODataSource, onlyActive As Boolean) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetBrandschutzbeauftragteMitStv(ds As TORTERIODataSource, withEmptyRow As Boolean) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetBrandschutzbeauftragteStv(ds As TORTERIODataSource) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetObjektDaten(ds As TORTERIODataSource, rkvId As String, withBreak As Boolean) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetObjektDatenAlle(ds As TORTERIODataSource, rkvId As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetObjektVerantwortlicheByKategorie(ds As TORTERIODataSource, kategorie As String, rkvId As String) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class FMLiegenschaftsLayer
        Public Shared Function GetAlleLiegenschaften(ds As TORTERIODataSource, orderBy As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLiegDaten(ds As TORTERIODataSource, liegId As String) As DataRow
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLiegDaten(ds As TORTERIODataSource, liegId As String, withName As Boolean, withAddress As Boolean) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetLiegDatenByLIEGID(ds As TORTERIODataSource, liegId As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetObjekttypenDistinct(ds As TORTERIODataSource) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class FMPerson
        Public Shared Function PNRs2Names(ds As TORTERIODataSource, pnrs As String, separator As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function SelectKlappeFromPNR(ds As TORTERIODataSource, pnr As Object, withPrefix As Boolean) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Function GetPersonErweitertByPNR(ds As TORTERIODataSource, pnr As String) As DataRow
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class FMWPFLayer
        Public Shared Sub SaveListenansicht(ds As TORTERIODataSource, plugIn As String, view As String, userId As Integer, column As String, [property] As String, value As Object)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub ApplyListenansicht(ds As TORTERIODataSource, plugIn As String, view As String, userId As Integer, dgv As DataGridView)
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace

Namespace TORTERIO.BLL.PM.Parameters

    ''' <summary>One date of the host's date store (T_FM_TERMINE) and of its processes; dates as 14-digit text.</summary>
    Public Class Termin
        Public Sub New()
        End Sub

        Public Sub New(id As String, name As String, bereich As String, subBereich As String, zuId As Integer, zuIdText As String, Optional erinnerungsDT As String = "")
            Me.ID = id
            Me.Name = name
            Me.Bereich = bereich
            Me.SubBereich = subBereich
            Me.ZuID = zuId
            Me.ZuIDText = zuIdText
            Me.ErinnerungsDT = erinnerungsDT
        End Sub

        Public Property ID As String = ""
        Public Property Name As String = ""
        Public Property Bereich As String = ""
        Public Property SubBereich As String = ""
        Public Property ZuID As Integer
        Public Property ZuIDText As String = ""
        Public Property Beschreibung As String = ""
        Public Property Tag As String = ""
        Public Property ErinnerungsDT As String = ""
        Public Property ErledigungsDT As String = ""
        Public Property Datum1 As String = ""
        Public Property Intervall1 As String = ""
        Public Property Einheit1 As String = ""
        Public Property Email1 As String = ""
        Public Property Email2 As String = ""
    End Class

    ''' <summary>The parameters of a supervisor's quarterly sign-off process.</summary>
    Public Class BrandschutzbuchQuartal
        Public Property Jahr As String
        Public Property Quartal As Integer
        Public Property ZUIDText As String
        Public Property Email1 As String = ""
        Public Property Email2 As String = ""
    End Class

End Namespace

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
