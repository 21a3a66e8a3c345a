' Stand-in for the host's date store (TORTERIO.BLL.FMTerminLayer over T_FM_TERMINE) and its date parameters.
Imports System.Data.Common
Imports TORTERIO.XMLStructure
Imports TORTERIO.PM.Runtime.ClientInterface

Namespace TORTERIO.BLL

    ''' <summary>
    ''' The host's date store: one row of T_FM_TERMINE per key (bereich, terkategorie, zuid, zuidtext) with the
    ''' reminder (erinnerungsdt), last (datum1) and next (erledigungsdt) date, interval and unit; tername is the
    ''' caller's tag ('Brandschutzbuch' for self-inspection months, the date kind for an entry's dates),
    ''' terbeschreibung its description. The reminder of a date is the process of the same key (PMClient).
    ''' </summary>
    Public Class FMTerminLayer
        ''' <summary>
        ''' Deletes the dates of a key and aborts their processes. kategorie may be a LIKE pattern ("Eigenkontrolle%").
        ''' The 3-argument form (BRSMain.Panels.vb, an entry deleted) passes the id the dates belong to in place of the
        ''' category: all dates of that id in the area go.
        ''' </summary>
        Public Shared Sub DeleteDateValues(ds As TORTERIODataSource, bereich As String, kategorie As Object, Optional zuid As Object = Nothing, Optional zuidText As Object = Nothing)
            If zuid Is Nothing Then
                zuid = kategorie
                kategorie = "%"
            End If
            Dim where As String = "bereich = @bereich and terkategorie like @kategorie and zuid = @zuid" & If(zuidText Is Nothing, "", " and zuidtext = @zuidtext")
            Dim keys() As DbParameter = {ds.GetNewParameter("@bereich", bereich), ds.GetNewParameter("@kategorie", CStr(kategorie)), ds.GetNewParameter("@zuid", zuid),
                                         ds.GetNewParameter("@zuidtext", If(zuidText, "").ToString())}
            For Each r As DataRow In ds.RunQuery("select bereich, terkategorie, zuid from t_fm_termine where " & where, keys).Rows
                PMClient.AbortEvent(ds, CStr(r("bereich")), CStr(r("terkategorie")), r("zuid"))
            Next
            ds.ExcecuteNonQuery("delete from t_fm_termine where " & where, keys)
        End Sub

        Public Shared Function FromX14Date(value As String) As DateTime?
            Return FMCommon.FromX14Date(value)
        End Function

        ''' <summary>
        ''' The date event of a Termin: a reminder date starts the process of its key (Bereich, SubBereich, ZuID) anew,
        ''' with the Termin as parameters; an empty reminder aborts it.
        ''' </summary>
        Public Shared Sub HandleTerminEvent(ds As TORTERIODataSource, termin As PM.Parameters.Termin, userId As Integer)
            If String.IsNullOrEmpty(termin.ErinnerungsDT) Then
                PMClient.AbortEvent(ds, termin.Bereich, termin.SubBereich, termin.ZuID)
            Else
                PMClient.CreateEventAbortExsisting(ds, termin.Bereich, termin.SubBereich, termin.ZuID, termin, userId)
            End If
        End Sub

        ''' <summary>The stored dates of a key as a Termin (dates as 14-digit text, "" when unset), or Nothing.</summary>
        Public Shared Function LoadDateValues(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String) As PM.Parameters.Termin
            Dim r As DataRow = ds.GetFirstRow("select top 1 * from t_fm_termine where " & KeyWhere & " order by id desc", Key(ds, bereich, kategorie, zuid, zuidText))
            If r Is Nothing Then Return Nothing
            Dim termin As New PM.Parameters.Termin(r("id").ToString(), r("terbeschreibung").ToString(), bereich, kategorie, zuid, zuidText, FMCommon.ToX14DateNulled(r("erinnerungsdt")))
            termin.Beschreibung = r("terbeschreibung").ToString()
            termin.Tag = r("tername").ToString()
            termin.Datum1 = FMCommon.ToX14DateNulled(r("datum1"))
            termin.ErledigungsDT = FMCommon.ToX14DateNulled(r("erledigungsdt"))
            termin.Intervall1 = r("intervall1").ToString()
            termin.Einheit1 = r("einheit1").ToString()
            Return termin
        End Function

        ''' <summary>Stores one reminder date (erinnerung) of a key; Nothing or an empty value deletes the key's row.</summary>
        Public Shared Sub SaveDates(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String, erinnerung As Object, tag As String, beschreibung As String)
            If erinnerung Is Nothing OrElse erinnerung Is DBNull.Value OrElse erinnerung.ToString() = "" Then
                ds.ExcecuteNonQuery("delete from t_fm_termine where " & KeyWhere, Key(ds, bereich, kategorie, zuid, zuidText))
                Return
            End If
            Save(ds, bereich, kategorie, zuid, zuidText, tag, beschreibung, New Dictionary(Of String, Object) From {{"erinnerungsdt", CDate(erinnerung)}})
        End Sub

        ''' <summary>Stores reminder, last and next date, interval and unit of a key; an unset value is stored empty (NULL).</summary>
        Public Shared Sub SaveDates(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String, erinnerung As DateTime?, letzte As DateTime?, naechste As DateTime?,
                                    intervall As Object, einheit As Object, tag As String, beschreibung As String)
            Save(ds, bereich, kategorie, zuid, zuidText, tag, beschreibung, New Dictionary(Of String, Object) From {
                 {"erinnerungsdt", DateOrNull(erinnerung)}, {"datum1", DateOrNull(letzte)}, {"erledigungsdt", DateOrNull(naechste)},
                 {"intervall1", NumberOrNull(intervall)}, {"einheit1", NumberOrNull(einheit)}})
        End Sub

        Private Const KeyWhere As String = "bereich = @bereich and terkategorie = @kategorie and zuid = @zuid and zuidtext = @zuidtext"

        Private Shared Function Key(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String) As DbParameter()
            Return {ds.GetNewParameter("@bereich", bereich), ds.GetNewParameter("@kategorie", kategorie), ds.GetNewParameter("@zuid", zuid), ds.GetNewParameter("@zuidtext", If(zuidText, ""))}
        End Function

        ''' <summary>Updates the key's row with the values, or inserts it.</summary>
        Private Shared Sub Save(ds As TORTERIODataSource, bereich As String, kategorie As String, zuid As Integer, zuidText As String, tag As String, beschreibung As String, values As Dictionary(Of String, Object))
            Dim exists As Boolean = CInt(ds.GetValue("select count(*) from t_fm_termine where " & KeyWhere, Key(ds, bereich, kategorie, zuid, zuidText))) > 0
            Dim iu As New InsertUpateManager(ds, "t_fm_termine")
            iu.AddDataParameter("tername", tag)
            iu.AddDataParameter("terbeschreibung", beschreibung)
            For Each v In values
                iu.AddDataParameter(v.Key, v.Value)
            Next
            iu.AddDataParameter(If(exists, "chdat", "crdat"), Now)
            If exists Then
                iu.AddWhereParameter("bereich", bereich)
                iu.AddWhereParameter("terkategorie", kategorie)
                iu.AddWhereParameter("zuid", zuid)
                iu.AddWhereParameter("zuidtext", If(zuidText, ""))
                iu.PerformUpdate()
            Else
                iu.AddDataParameter("bereich", bereich)
                iu.AddDataParameter("terkategorie", kategorie)
                iu.AddDataParameter("zuid", zuid)
                iu.AddDataParameter("zuidtext", If(zuidText, ""))
                iu.PerformInsert()
            End If
        End Sub

        Private Shared Function DateOrNull(value As DateTime?) As Object
            Return If(value.HasValue, CObj(value.Value), DBNull.Value)
        End Function

        ''' <summary>An interval or unit id as a number; "", "Null" (ucEdit.Dates.xaml.vb) or nothing is stored as NULL.</summary>
        Private Shared Function NumberOrNull(value As Object) As Object
            If value Is Nothing OrElse value Is DBNull.Value OrElse Not IsNumeric(value) Then Return DBNull.Value
            Return CInt(value)
        End Function
    End Class

End Namespace

Namespace TORTERIO.BLL.PM.Parameters

    ''' <summary>One date of the host's date store (T_FM_TERMINE) and of its processes; dates as 14-digit text. As process parameters
    ''' its xml has the element names BRSMain.AdminMenu.vb reads (/Termin/ZUIDText, /Termin/ZuID, /Termin/SubBereich, …).</summary>
    Public Class Termin
        Public Sub New()
        End Sub

        Public Sub New(id As String, name As String, bereich As String, subBereich As String, zuId As Integer, zuIdText As String, Optional erinnerungsDT As String = "")
            Me.ID = id
            Me.Name = name
            Me.Bereich = bereich
            Me.SubBereich = subBereich
            Me.ZuID = zuId
            Me.ZUIDText = zuIdText
            Me.ErinnerungsDT = erinnerungsDT
        End Sub

        Public Property ID As String = ""
        Public Property Name As String = ""
        Public Property Bereich As String = ""
        Public Property SubBereich As String = ""
        Public Property ZuID As Integer
        Public Property ZUIDText As String = ""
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
