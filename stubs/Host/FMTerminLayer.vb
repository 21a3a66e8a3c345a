' Stand-in for the host's date store (TORTERIO.BLL.FMTerminLayer over T_FM_TERMINE) and its date parameters.
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL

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
