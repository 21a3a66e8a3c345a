' Date handling for an edit form: it checks reminder dates, turns date box names into German task
' descriptions, and stores each box's dates and interval through the BLL date layer. Validation
' and saving both walk m_DateBoxes and cast each entry to FrameworkElement, so the control's Name
' serves as the object type key. That key feeds BeschreibungFromObjectType, both for error texts
' and for the stored description. Saving goes box by box into TerminEintrag, which calls
' HandleTerminEvent, then SaveDates, and finally closes the data source connection. The interval
' check and the id lookup by zuID and category are standalone helpers.
Imports TORTERIO.BLL.PM.Parameters
Imports TORTERIO.XMLSchnittstelle
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLBase
Imports System.Data.SqlClient
Imports TORTERIO.PlugIn.Forms
Imports TORTERIO.XMLMapper
Imports TORTERIO.Plugins.XMLKomFrei
Imports System.Math
Imports TORTERIO.ObjectActivator
Imports Elbetra.BLL.EnumsCollection
Imports Elbetra.BLL
Imports TORTERIO.BLL
Imports System.Windows.Controls
Imports System.Windows
Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl

#Region "Private Variables"

#End Region

#Region "Termine"
  

    ''' <summary>
    ''' Prüfung ob Eingabe in Datumsfeldern (ab Erinnerungsdatum) richtig ist
    ''' </summary>
    ''' <returns>Fehlermeldung</returns>
    Private Function TerminValidate() As String
        ' Collects one message block per failing box; an empty string returned to the caller means
        ' every reminder date is acceptable.
        Dim ErrMsg As String = ""

        For Each item In m_DateBoxes
            If item.DateRemind.HasValue Then
                ' The limit is now plus one day, time of day included. At 10:00 today, a reminder
                ' at 09:00 tomorrow is rejected, but 11:00 tomorrow passes. Boxes without a
                ' reminder value are skipped.
                If (item.DateRemind < Now.AddDays(1)) Then
                    ' Each failure adds the description line and the fixed message, and both end
                    ' in CR LF.
                    ErrMsg &= BeschreibungFromObjectType(CType(item, System.Windows.FrameworkElement).Name) & Chr(13) & Chr(10) & "Erinnerungsdatum kann nicht vor heute gewählt werden." + Chr(13) + Chr(10)
                End If
            End If
        Next
        ' Strips the trailing CR and LF characters left by the last block, so the message does not
        ' end in an empty line.
        ErrMsg = ErrMsg.TrimEnd(ControlChars.CrLf.ToCharArray)
        Return ErrMsg

    End Function

    ''' <summary>
    ''' Speichern der Termdaten aller Objekte
    ''' </summary>
    Private Sub TerminSave()

        Try
            For Each item In m_DateBoxes
                ' The Try encloses the whole loop, so an exception in one box stops the remaining
                ' boxes from being saved.
                TerminEintrag(CType(item, System.Windows.FrameworkElement).Name, item.LastCheck, item.NextCheck, item.DateRemind, item.Intervall, item.InterUnit)
            Next
        Catch ex As Exception
            ' The error is only shown here and not rethrown, so the caller continues as if saving
            ' had finished.
            MsgBox("Fehler beim Speichern eines Termins." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Fehler...")
        End Try


    End Sub

    ''' <summary>
    ''' Gibt die Beschreibung für das gewünschte Objects zurück
    ''' </summary>
    ''' <param name="objectType"> ObjectType des Termins</param>
    ''' <returns>Beschreibungstext</returns>
    Public Shared Function BeschreibungFromObjectType(objectType As String) As String
        Dim Beschreibung As String = ""
        ' Both the input and every case key are lowered, so matching ignores case. For example,
        ' "BLITZSCHUTZPRUEF" still yields the lightning protection text.
        Select Case objectType.ToLower
            Case "elAnlagePruef".ToLower
                Beschreibung &= "Prüfung der elektrischen Anlagen"
            Case "elAnlageFluchtweg".ToLower
                Beschreibung &= "Prüfung der Fluchtwegorientierungsbeleuchtung"
            Case "elAnlageFluchtwegRev".ToLower
                Beschreibung &= "Revision der Fluchtwegorientierungsbeleuchtung"

            Case "BlitzschutzPruef".ToLower
                Beschreibung &= "Prüfung der Blitzschutzanlage"

            Case "BrandverhuetungManPruef".ToLower
                Beschreibung &= "Prüfung der manuellen Brandmeldeanlage"

            Case "BrandverhuetungManWar".ToLower
                Beschreibung &= "Revision der manuellen Brandmeldeanlage"
            Case "BrandVerhuetungSelbstPruef".ToLower
                Beschreibung &= "Inspektion / Wartung der Brandmeldeanlage"

            Case "BrandVerhuetungSelbstWar".ToLower
                Beschreibung &= "Revision der Brandmeldeanlage"

            Case "BrandSafe".ToLower
                Beschreibung &= "Revision der Schlüsselsafes"

            Case "BrandVerhuetungLtgPruef".ToLower
                Beschreibung &= "Prüfung der Nass/Trocken Steigleitungen(jährlich)"
            ' The jährlich, 2-, 4- and 5-year variants are separate keys with their own texts, so
            ' each interval variant needs its own box name.
            Case "BrandVerhuetungLtgPruef2Jahre".ToLower
                Beschreibung &= "Prüfung der Nass/Trocken Steigleitungen(alle 2 Jahre)"
            Case "BrandVerhuetungLtgPruef4Jahre".ToLower
                Beschreibung &= "Prüfung der Nass/Trocken Steigleitungen(alle 4 Jahre)"
            Case "BrandVerhuetungLtgPruef5Jahre".ToLower
                Beschreibung &= "Prüfung der Nass/Trocken Steigleitungen(alle 5 Jahre)"
            Case "BrandVerhuetungLtgWar".ToLower
                Beschreibung &= "Revision der Nass/Trocken Steigleitungen"
            Case "BrandVerhuetungSprinklerPruef".ToLower
                Beschreibung &= "Prüfung der Sprinkleranlagen"
            Case "BrandVerhuetungSprinklerWar".ToLower
                Beschreibung &= "Revision der Sprinkleranlagen"
            Case "WandhydrantPruef".ToLower
                Beschreibung &= "Prüfung der Wandhydranten(jährlich)"
            Case "WandhydrantPruef4Jahre".ToLower
                Beschreibung &= "Prüfung der Wandhydranten(Alle 4 Jahre)"
            Case "WandhydrantPruef2Jahre".ToLower
                Beschreibung &= "Prüfung der Wandhydranten(Alle 2 Jahre)"
            Case "WandhydrantPruef5Jahre".ToLower
                Beschreibung &= "Prüfung der Wandhydranten(Alle 5 Jahre)"
            Case "WandhydrantWar".ToLower
                Beschreibung &= "Revision der Wandhydranten"
            Case "DruckbelueftungPruef".ToLower
                Beschreibung &= "Prüfung der Druckbelüftung"
            Case "DruckbelueftungWar".ToLower
                Beschreibung &= "Revision der Druckbelüftung"
            Case "GasloeschanlagePruef".ToLower
                Beschreibung &= "Prüfung der Gaslöschanlage"
            Case "GasloeschanlageWar".ToLower
                Beschreibung &= "Revision der Gaslöschanlage"
            Case "RauchWaermeAnlagePruef".ToLower
                Beschreibung &= "Prüfung der Rauchwärmeanlage"

            Case "RauchWaermeAnlageWar".ToLower
                Beschreibung &= "Revision der Rauchwärmeanlage"
            Case "Feuerloescher".ToLower
                Beschreibung &= "Prüfung der Feuerlöscher"
            Case "elAnlageNotbeleuchtungPr".ToLower
                Beschreibung &= "Prüfung Notbeleuchtung"
            Case "elAnlageNotbeleuchtungRev".ToLower
                Beschreibung &= "Revision der Notbeleuchtung"
            Case "brandschutzklappewar".ToLower
                Beschreibung &= "Revision der Brandschutzklappen"
            Case "tbpruef".ToLower
                Beschreibung &= "Prüfung der Brandschutztore"
            Case "tfpruef".ToLower
                Beschreibung &= "Prüfung der Fluchtwegstüren"
            Case "brepruef".ToLower
                Beschreibung &= "Prüfung der Brandrauchentlüftung (BRE)"
            Case "brerevision".ToLower
                Beschreibung &= "Revision der Brandrauchentlüftung (BRE)"
            Case "sterpruef".ToLower
                Beschreibung &= "Prüfung der Stiegenhausentrauchung"
            Case "ObjektfunkanlagePruef".ToLower
                Beschreibung &= "Inspektion/Wartung der Objektfunkanlage"
            Case "ObjektfunkanlageWar".ToLower
                Beschreibung &= "Revision der Objektfunkanlage"
            Case "RauchableitungsanlagePruef".ToLower
                Beschreibung &= "Inspektion/Wartung der Rauchableitungsanlage (RAA)"
            Case "RauchableitungsanlageWar".ToLower
                Beschreibung &= "Revision der Rauchableitungsanlage (RAA)"
            Case "BrandrauchverduennungPruef".ToLower
                Beschreibung &= "Inspektion/Wartung der Brandrauchverdünnungsanlage (BRV)"
            Case "BrandrauchverduennungWar".ToLower
                Beschreibung &= "Revision der Brandrauchverdünnungsanlage (BRV)"
            Case "FestBRSRauchPruef".ToLower
                Beschreibung &= "Inspektion/Wartung der Feststellanlage BRS-u. Rauchabschlüsse"
            Case "BrandfallsteuerungPruef".ToLower
                Beschreibung &= "Inspektion/Wartung der Brandfallsteuerung"
            Case "BrandfallsteuerungWar".ToLower
                Beschreibung &= "Revision der Brandfallsteuerung"
            ' Any name not listed falls through to this text, which begins with a space.
            Case Else
                Beschreibung &= " Unbekannte Wartung/Prüfung"
        End Select
        Return Beschreibung
    End Function

    ''' <summary>
    ''' Speichern eines Termins
    ''' </summary>
    ''' <param name="objecttype"> Objekttyp des Termins (z.B. Blitzschutz)</param>
    ''' <param name="letzte_termin"> Datum des letzen Termins</param>
    ''' <param name="naechste_termin"> Datum des nächsten Termins</param>
    ''' <param name="erinnerung">Erinnerungsdatum</param>
    ''' <param name="Intervall">Intervall</param>
    ''' <param name="Wartung">Wartung oder Reparatur</param>
    Private Sub TerminEintrag(
        objecttype As String,
        letzte_termin As DateTime?,
        naechste_termin As DateTime?,
        erinnerung As DateTime?,
        Intervall As String,
        spanne As String,
        Optional Wartung As Boolean = True)
        ' Exceptions are passed on to TerminSave, which shows the error message.
        Try
            ' A missing unit is passed on as the literal text "Null", not as Nothing.
            If spanne Is Nothing Then
                spanne = "Null"
            End If
            ' In VB, Nothing compares equal to "", so a missing interval also becomes the string
            ' "0" through implicit conversion.
            If Intervall = "" Then
                Intervall = 0
            End If

            Dim Flugtweg As String = txtObjekttyp.Text
            Dim Bereich As String = txtObjektID.Text
            Dim geraet As String = ""
            Dim Beschreibung As String = ""


            Beschreibung = BeschreibungFromObjectType(objecttype)
            ' The reminder is packed as yyyyMMddHHmmss, so 14:05:09 ends the 14-character string
            ' in "140509", and a missing reminder becomes an empty string. The record key joins
            ' m_LiegID and m_ObjID with a hyphen.
            Dim param As TORTERIO.BLL.PM.Parameters.Termin = New TORTERIO.BLL.PM.Parameters.Termin(String.Empty, "Erinnerung an " & Beschreibung, ProvidedName, objecttype, m_AutoID, m_LiegID & "-" & m_ObjID, If(erinnerung.HasValue, erinnerung.Value.ToString("yyyyMMddHHmmss"), String.Empty))
            ' The next date goes into ErledigungsDT and the last date into Datum1, in the same
            ' format as the reminder, with empty strings when absent.
            param.ErledigungsDT = If(naechste_termin.HasValue, naechste_termin.Value.ToString("yyyyMMddHHmmss"), String.Empty)
            param.Datum1 = If(letzte_termin.HasValue, letzte_termin.Value.ToString("yyyyMMddHHmmss"), String.Empty)

            ' The event is handled before SaveDates writes the raw dates. objecttype is passed to
            ' SaveDates twice, in two parameter positions.
            TORTERIO.BLL.FMTerminLayer.HandleTerminEvent(m_DataSource, param, DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            TORTERIO.BLL.FMTerminLayer.SaveDates(m_DataSource, ProvidedName, objecttype, m_AutoID, m_LiegID & "-" & m_ObjID, erinnerung, letzte_termin, naechste_termin, Intervall, spanne, objecttype, Beschreibung)

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace and lets TerminSave report the error.
            Throw
        Finally
            ' Runs after every entry, whether it succeeds or fails, so each TerminEintrag call
            ' leaves the connection closed when one exists.
            If Me.m_DataSource.Connection IsNot Nothing Then Me.m_DataSource.CloseConnection()
        End Try
    End Sub

    ''' <summary>
    '''  Eingabekontrolle der Intervallfelder
    ''' </summary>
    ''' <param name="tbValue"> Wert ob Zahl und größer 0, oder leer</param>
    ''' <param name="tbfeld">Feldname</param>
    ''' <returns>Wahr wenn gültiger Eintrag.</returns>
    Private Function IntervallKontrolle(tbValue As String, tbfeld As String) As Boolean
        ' An empty field counts as valid, which lets the interval be left blank.
        If tbValue = "" Then
            Return True
        End If
        If Not IsNumeric(tbValue) Then
            MsgBox(tbfeld & " muss numerisch sein!", MsgBoxStyle.Exclamation)
            Return False
        End If
        ' The text is converted to a number for this comparison. Zero passes, and only negative
        ' values trigger the message.
        If tbValue < 0 Then
            MsgBox(tbfeld & " muss größer 0 sein!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the ids of stored date entries for the given zuID and category (TerKategorie).
    ''' </summary>
    Private Function ExistObjecttype(ZuID As Integer, objecttype As String) As DataTable
        Dim DT As New DataTable

        Try
            ' Single quotes in the category are doubled so the text stays inside the SQL literal.
            ' ZuID is an Integer and is concatenated as a number.
            Dim sql As String = "select id from t_fm_termine where zuID=" & ZuID & " and TerKategorie='" & Replace(objecttype, "'", "''") & "'"
            DT = m_DataSource.RunQuery(sql)

        Catch ex As Exception

        End Try

        ' Because the Catch block is empty, any query failure returns the empty table created
        ' above, which looks the same as having no matches.
        Return DT

    End Function
#End Region
End Class
