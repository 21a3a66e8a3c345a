' Reads and writes the fire-safety book tables for event people, acceptance records, templates,
' self-inspection assignments, fire sections and hours worked, and runs one optional stored
' procedure. Each shared method takes the data source from the caller and makes one round trip,
' apart from GetAbschnitteByRKVID, which also looks up idents row by row. Inserts stamp
' cruid/crdat and updates stamp chuid/chdat from the current user and the local time from Now.
' Most write helpers catch errors, log them and return False, most readers show a message box and
' return Nothing, and the hours and section methods let exceptions reach the caller.
Imports System.Data.Common
Imports TORTERIOObjectLibrary

Partial Public Class Dblayer
    ''' <summary>
    ''' Adds one person row linked to an event date through DatumRefID. On any failure it logs the
    ''' error and returns False instead of throwing.
    ''' </summary>
    Public Shared Function InsertVBPersonen(ds As TORTERIO.XMLStructure.TORTERIODataSource, DatumAutoid As Integer, PNR As String) As Boolean
        Try
            Dim insert As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Personen")
            insert.AddDataParameter("DatumRefID", DatumAutoid)
            insert.AddDataParameter("pnr", PNR)
            insert.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
            insert.AddDataParameter("crdat", Now)
            insert.PerformInsert()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Einfügen einer Person", ex)
            Return False
        End Try

    End Function
    Public Shared Function GetAbnahmedaten(ds As TORTERIO.XMLStructure.TORTERIODataSource, AbnahmeAutoid As Integer) As DataTable
        Try
            Dim tmp As String = ""
            ' The left joins keep the acceptance row even when MedDienst or Jurist has no matching
            ' person; IdentArzt or IdentJurist is then DBNull. rtrim strips the trailing blanks of
            ' the ident column.
            tmp &= "select abnahme.*,rtrim(persArzt.ident) as IdentArzt,rtrim(persJurist.ident) as IdentJurist from T_Brandschutzbuch_VB_Abnahmen abnahme" & vbNewLine
            tmp &= "left join t_fms_person persArzt on persArzt.PNR = MedDienst" & vbNewLine
            tmp &= "left join t_fms_person persJurist on persJurist.PNR = Jurist" & vbNewLine
            tmp &= "where autoid = " & AbnahmeAutoid
            Dim ret As DataTable = ds.RunQuery(tmp)
            Return ret
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Abnahmedaten" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    Public Shared Function GetVorlagenMitarbeiter(ds As TORTERIO.XMLStructure.TORTERIODataSource) As DataTable
        Try
            Dim tmp As String = ""
            tmp &= "select  * from T_Brandschutzbuch_VB_Vorlagen" & vbNewLine
            ' The rows named 'PNR_Arzt' and 'PNR_Jurist' are left out, so the list holds only
            ' ordinary staff templates. Those two names are handled by the name-based overload of
            ' UpdatePersonenZuEinerVorlage.
            tmp &= " where Vorlagenname not in ('PNR_Arzt','PNR_Jurist')" & vbNewLine
            tmp &= "order by Vorlagenname " & vbNewLine

            Dim ret As DataTable = ds.RunQuery(tmp)
            Return ret
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Mitarbeiterdaten" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    Public Shared Function InsertVorlagennamen(ds As TORTERIO.XMLStructure.TORTERIODataSource, vorlagenname As String) As Boolean
        Try
            Dim insert As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Vorlagen")
            insert.AddDataParameter("vorlagenname", vorlagenname)
            insert.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
            insert.AddDataParameter("crdat", Now)
            insert.PerformInsert()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Einfügen einer Vorlage", ex)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Overload that stores the person numbers on the single template picked by its Autoid,
    ''' touching only pnr and the change stamp.
    ''' </summary>
    Public Shared Function UpdatePersonenZuEinerVorlage(ds As TORTERIO.XMLStructure.TORTERIODataSource, tpnr As String, VorlagenAutoid As Integer) As Boolean
        Try
            Dim update As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Vorlagen")
            update.AddDataParameter("pnr", tpnr)
            update.AddDataParameter("chuid", DRARALIOSecurityProvider.CurrentUser.ID)
            update.AddDataParameter("chdat", Now)
            update.AddWhereParameter("Autoid", VorlagenAutoid)
            update.PerformUpdate()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Speichern der Personen", ex)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Overload that matches on Vorlagenname instead of Autoid, so every template row with that
    ''' name gets the new pnr value.
    ''' </summary>
    Public Shared Function UpdatePersonenZuEinerVorlage(ds As TORTERIO.XMLStructure.TORTERIODataSource, tpnr As String, JuristORArzt As String) As Boolean
        Try
            Dim update As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Vorlagen")
            update.AddDataParameter("pnr", tpnr)
            update.AddDataParameter("chuid", DRARALIOSecurityProvider.CurrentUser.ID)
            update.AddDataParameter("chdat", Now)
            update.AddWhereParameter("Vorlagenname", JuristORArzt)
            update.PerformUpdate()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Speichern der Personen", ex)
            Return False
        End Try

    End Function
    Public Shared Function DeleteVorlageVeranstaltungsbuch(ds As TORTERIO.XMLStructure.TORTERIODataSource, VorlagenAutoid As Integer) As Boolean
        Try
            Dim tmp As String = "delete from T_Brandschutzbuch_VB_Vorlagen where autoid=" & VorlagenAutoid
            ds.ExcecuteNonQuery(tmp)
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Löschen einer Vorlage", ex)
            Return False
        End Try
    End Function

    Public Shared Function GetBenutzerFromHistorie(ds As TORTERIO.XMLStructure.TORTERIODataSource) As DataTable
        Try
            Dim tmp As String = ""
            tmp &= "select distinct" & vbNewLine
            ' Each name is split around the first '@': text after it becomes Benutzername and text
            ' before it becomes userid. Famname is the text after the first space. For "id7@First
            ' Last": userid "id7", Benutzername "First Last", Famname "Last". Without an '@',
            ' userid is empty and Benutzername is the whole value.
            tmp &= " username,substring(username,charindex('@', username, 0) + 1,len(username)) as Benutzername" & vbNewLine
            tmp &= " ,substring(username,0,charindex('@', username, 0)) as userid," & vbNewLine
            ' This line has no vbNewLine; the next fragment starts with spaces, so the SQL words
            ' stay apart.
            tmp &= " substring(username,charindex(' ', username, 0) + 1,len(username)) as Famname"
            tmp &= "  from t_fm_changetracking order by Famname " & vbNewLine
            Dim ret As DataTable = ds.RunQuery(tmp)
            Return ret
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Benutzerhistorie" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Records that one person is assigned to a self-inspection item for an RKVID and year. On
    ''' failure the error is shown through ShowError and False is returned.
    ''' </summary>
    Public Shared Function InsertEigenkontrollePerson(ds As TORTERIO.XMLStructure.TORTERIODataSource, RKVID As String, Jahr As String, EigenkontrolleID As Integer, PNR As String) As Boolean
        Try
            Dim insert As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrollePerson")
            insert.AddDataParameter("rkvid", RKVID)
            insert.AddDataParameter("jahr", Jahr)
            insert.AddDataParameter("eigenkontrolleid", EigenkontrolleID)
            insert.AddDataParameter("PNR", PNR)
            insert.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
            insert.AddDataParameter("crdat", Now)
            insert.PerformInsert()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(Dblayer), "Fehler beim Einfügen einer Zuweisung " & vbNewLine & ex.Message, ex)
            Return False
        End Try

    End Function

    Public Shared Function DeleteEigenkontrollePerson(ds As TORTERIO.XMLStructure.TORTERIODataSource, Jahr As String, EigenkontrolleIDAutoID As Integer) As Boolean
        Try
            ' Removes every assignment of the given inspection item in that year, whatever its
            ' RKVID or person, so the set can be rewritten. Quotes in Jahr are doubled before
            ' being placed in the SQL.
            Dim tmp As String = "delete from T_Brandschutzbuch_EigenkontrollePerson where jahr='" & Replace(Jahr, "'", "''") & "' and eigenkontrolleID=" & EigenkontrolleIDAutoID
            ds.ExcecuteNonQuery(tmp)
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(Dblayer), "Fehler beim Löschen einer Zuweisung " & vbNewLine & ex.Message, ex)
        End Try
    End Function
    Public Shared Function GetAbschnitteByRKVID(ds As TORTERIO.XMLStructure.TORTERIODataSource, RKVID As String) As DataTable
        ' Idents and CntPersonen are added as empty text columns so each row can be filled in by
        ' the loop below.
        Dim qstring As String = "select *,'' as Idents,'' as CntPersonen from t_brandschutzbuch_brandabschnitt where rkvid='" & Replace(RKVID, "'", "''") & "'" & vbCrLf
        qstring &= "order by brandabschnitt"
        Dim dt As DataTable = ds.RunQuery(qstring)

        For Each dr As DataRow In dt.Rows
            'Anzahl der zugewiesenen Person ermitteln
            If Not IsDBNull(dr("pnrs")) Then
                ' pnrs is a semicolon-separated list, and the count is one less than the number of
                ' split parts. For example "0001;0002;" splits into three parts and gives 2. A
                ' DBNull list leaves CntPersonen empty.
                Dim tmp() As String = dr("pnrs").ToString.Split(";")
                dr("CntPersonen") = tmp.Length - 1
            End If
            ' Runs for every row; a DBNull pnrs turns into an empty string through ToString before
            ' the idents lookup.
            dr("Idents") = TORTERIO.BLL.FMCommon.GetIdentsFromPNRs(ds, dr("pnrs").ToString())
        Next


        Return dt
    End Function
    ''' <summary>
    ''' Einfügen oder speichern des Stundenaufwandes
    ''' </summary>
    Public Shared Sub InsertUpdateStundenaufwand(ds As TORTERIO.XMLStructure.TORTERIODataSource, brandbuchid As Integer, brandjahr As String, zeitaufwand As Decimal, monat As String, Beauftragter As Integer, StundenaufwandAutoid As String, LiegID As String, ObjID As String)
        ' One manager object serves both paths. The fields set here are written on insert and on
        ' update alike.
        Dim insert As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_Stundenaufwand")
        insert.AddDataParameter("Beauftragter", Beauftragter)
        insert.AddDataParameter("Monat", monat)
        insert.AddDataParameter("Aufwand", zeitaufwand)
        insert.AddDataParameter("LiegID", LiegID)
        insert.AddDataParameter("ObjID", ObjID)

        ' An empty StundenaufwandAutoid means a new entry. Only then are BrandBuchID, BrandJahr
        ' and the creation stamp written, so an update never moves an entry to another book or
        ' year.
        If StundenaufwandAutoid = "" Then
            insert.AddDataParameter("BrandBuchID", brandbuchid)
            insert.AddDataParameter("BrandJahr", brandjahr)
            insert.AddDataParameter("CRUID", DRARALIOSecurityProvider.CurrentUser.ID)
            insert.AddDataParameter("CRDAT", Now)
            insert.PerformInsert()
        Else
            insert.AddDataParameter("CHUID", DRARALIOSecurityProvider.CurrentUser.ID)
            insert.AddDataParameter("CHDAT", Now)
            ' On the update path the row is found by AutoID, and only Beauftragter, Monat,
            ' Aufwand, LiegID, ObjID and the change stamp are rewritten.
            insert.AddWhereParameter("AutoID", StundenaufwandAutoid)
            insert.PerformUpdate()
        End If
    End Sub
    ''' <summary>
    ''' Laden Zeitaufwand zu bestehendem Brandschutzbuch
    ''' </summary>
    Public Shared Function GetZeitaufwaendeCurrentBrandschutzbuch(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, brandbuchnr As Integer, brandjahr As String, liegid As String, objid As String)
        ' PNRRight pads Beauftragter on the left with zeros to seven characters, e.g. 1234 becomes
        ' "0001234". BeauftragterName starts empty and is left to the caller to fill. Rows are
        ' limited to one book number, year, Liegid and objid.
        Dim Qstring As String = "select *, RIGHT(REPLICATE('0',7) + Beauftragter,7) AS PNRRight, '' as BeauftragterName from T_Brandschutzbuch_Stundenaufwand where BrandBuchID = " & brandbuchnr & " and BrandJahr = '" & Replace(brandjahr, "'", "''") & "' and Liegid = '" & Replace(liegid, "'", "''") & "' and objid ='" & Replace(objid, "'", "''") & "'"
        Dim res As DataTable = ds.RunQuery(Qstring)
        Return res
    End Function
    ''' <summary>
    ''' Löschen Stundenaufwand
    ''' </summary>
    Public Shared Sub DeleteStundenaufwand(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, autoid As String)
        ' The id is compared as quoted text with its quotes doubled. With no matching row nothing
        ' is deleted and no error is raised.
        Dim Qstring As String = "Delete from T_Brandschutzbuch_Stundenaufwand where AutoID = '" & Replace(autoid, "'", "''") & "'"
        ds.ExcecuteNonQuery(Qstring)
    End Sub

    Public Shared Sub ExStoreprocedureBrandschutzbuch(ds As TORTERIO.XMLStructure.TORTERIODataSource, LIEGID As String, OBJID As String)
        Try
            ' Looks in sys.objects for a SQL or CLR procedure (types P and PC) of that name. The
            ' procedure is only called when it exists, so databases without it skip the step
            ' silently.
            Dim tmp As String = "SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[spUpdateBrandschutzEigenkontrollePersonen]') AND type in (N'P', N'PC')"
            Dim dt As DataTable = ds.RunQuery(tmp)
            If dt.Rows.Count > 0 Then
                ' Passes the LiegID and ObjID as the procedure's filter parameters. Any failure,
                ' including in the existence check, is shown to the user through ShowError and not
                ' rethrown.
                ds.ExcecuteProcedure("spUpdateBrandschutzEigenkontrollePersonen", New DbParameter() {ds.GetNewParameter("FilterLiegID", LIEGID), ds.GetNewParameter("FilterObjID", OBJID)})
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(Dblayer), "Fehler beim Ausführen der SP " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
End Class
