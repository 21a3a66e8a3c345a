' Reads and writes Brandschutzbuch permit (Freigabeschein) records with their Nachkontrolle and
' Massnahmen child rows, and the Eigenkontrolle definitions with their per-month date rows, always
' through the TORTERIODataSource each caller passes in. Permit writes go through
' InsertUpateManager: each InsertUpdate method stamps CHDAT/CHUID, resets InActive to 0 and
' chooses update or insert by whether a key is given. The Delete methods for permits only set
' InActive to 1, which the read queries then filter on. The Eigenkontrolle methods build SQL text
' themselves, show any exception in a MsgBox and return Nothing or simply end instead of
' rethrowing. Month state ties T_FM_TERMINE appointments, matched by the control's AutoID, the
' rkv_id in ZuIDText and an "Eigenkontrolle-<month>" category, to rows in
' T_Brandschutzbuch_EigenkontrolleDatum.
Imports System.IO
Imports System.IO.File
Imports System.Data.SqlClient

Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.PM.Runtime.ClientInterface

Imports Microsoft

Partial Public Class Dblayer


#Region "Freigabeschein"

    ''' <summary>
    ''' Writes one Nachkontrolle row for a permit: with AutoID set it updates that row, without it
    ''' inserts a new one. CHDAT/CHUID are stamped on both paths and InActive is reset to 0, so
    ''' saving a row that DeleteFreigabescheinNachkontrolleByID had soft-deleted makes it active
    ''' again.
    ''' </summary>
    Public Shared Sub InsertUpdateBrandschutzFreigabescheinNachkontrolle(ByVal ds As TORTERIODataSource, ByVal FreigabescheinID As Integer, ByVal UID As Integer, ByVal AutoID As Integer?, ByVal Datum As Date, ByVal PNR As String, ByVal Kommentar As String)
        Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_Freigabeschein_Nachkontrolle")
        iu.AddDataParameter("FreigabescheinID", FreigabescheinID)
        iu.AddDataParameter("Datum", Datum)
        iu.AddDataParameter("PNR", PNR)
        iu.AddDataParameter("Kommentar", Kommentar)
        iu.AddDataParameter("CHDAT", Now)
        iu.AddDataParameter("CHUID", UID)
        iu.AddDataParameter("InActive", 0)

        ' CRDAT and CRUID are passed only on the insert branch, so an update leaves the creation
        ' stamp as it was; the key goes in as a where parameter, not as data.
        If AutoID.HasValue Then
            iu.AddWhereParameter("AutoId", AutoID)
            iu.PerformUpdate()
        Else
            iu.AddDataParameter("CRDAT", Now)
            iu.AddDataParameter("CRUID", UID)
            iu.PerformInsert()
        End If
    End Sub

    ''' <summary>
    ''' Links one T_FM_LOOKUP entry (LookUpID, an ID as returned by GetAlleMassnahmen) to a permit;
    ''' ID is the link row's own key, as returned in the ID column of GetMassnahmen. Same
    ''' insert-or-update rule as the Nachkontrolle method, but this table is keyed by ID rather than
    ''' AutoId.
    ''' </summary>
    Public Shared Sub InsertUpdateBrandschutzFreigabescheinMassnahmen(ByVal ds As TORTERIODataSource, ByVal FreigabescheinID As Integer, ByVal UID As Integer, ByVal ID As Integer?, ByVal LookUpID As Integer)
        Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_Freigabeschein_Massnahmen")
        iu.AddDataParameter("FreigabescheinID", FreigabescheinID)
        iu.AddDataParameter("LookUpId", LookUpID)
        iu.AddDataParameter("CHDAT", Now)
        iu.AddDataParameter("CHUID", UID)
        iu.AddDataParameter("InActive", 0)

        If ID.HasValue Then
            iu.AddWhereParameter("ID", ID)
            iu.PerformUpdate()
        Else
            iu.AddDataParameter("CRDAT", Now)
            iu.AddDataParameter("CRUID", UID)
            iu.PerformInsert()
        End If
    End Sub
    ''' <summary>
    ''' Saves the full permit header. The Beginn/End parameters are written to StartDatum/EndDatum
    ''' and their Von/Bis columns, and BrandrisikoName, Arbeitsgruppe and ZeitAnwesend go to the
    ''' Brandsicherheitswache columns, so parameter and column names differ; GetFreigabeschein reads
    ''' the same columns back.
    ''' </summary>
    Public Shared Sub InsertUpdateBrandschutzFreigabeschein(ByVal ds As TORTERIODataSource, ByVal freigabescheinId As Integer?, ByVal UID As Integer, ByVal FreigabescheinReference As Integer, ByVal Auftraggeber As String, ByVal Arbeitsort As String, ByVal Arbeitsbereich As String, ByVal Art As Integer, ByVal Taetigkeit As String, ByVal BeginnDatum As Date?, ByVal BeginnVon As Date?, ByVal BeginnBis As Date?, ByVal EndDatum As Date?, ByVal EndVon As Date?, ByVal EndBis As Date?, ByVal FirmaDurchfuehrenden As String, ByVal EigenFirmaDurchfuehrenden As String, ByVal Durchfuehrender As String, ByVal EigenDurchfuehrender As String, ByVal Brandrisiko As Integer, ByVal Arbeitsgruppe As Integer, ByVal ZeitAnwesend As Integer, ByVal BrandrisikoName As String, ByVal Brandschutzmassnahmen As String, ByVal FreigabeGiltBisDatum As Date?, ByVal MelderBediengruppe As String, ByVal FreigabeName As String, ByVal Kontrollorgan As Boolean, ByVal KontrollorganName As String, ByVal KontrollorganDatum As Date?, ByVal NachkontrolleStunden As Integer)
        Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_Freigabeschein")
        iu.AddDataParameter("FreigabescheinReference", FreigabescheinReference)
        iu.AddDataParameter("Auftraggeber", Auftraggeber)
        iu.AddDataParameter("Arbeitsort", Arbeitsort)
        iu.AddDataParameter("Arbeitsbereich", Arbeitsbereich)
        iu.AddDataParameter("Art", Art)
        iu.AddDataParameter("Taetigkeit", Taetigkeit)
        iu.AddDataParameter("StartDatum", BeginnDatum)
        iu.AddDataParameter("EndDatum", EndDatum)
        iu.AddDataParameter("StartDatumVon", BeginnVon)
        iu.AddDataParameter("StartDatumBis", BeginnBis)
        iu.AddDataParameter("EndDatumVon", EndVon)
        iu.AddDataParameter("EndDatumBis", EndBis)
        iu.AddDataParameter("FirmaDurchfuehrenden", FirmaDurchfuehrenden)
        iu.AddDataParameter("NameVerantDurchfuehrenden", Durchfuehrender)
        iu.AddDataParameter("EigenFirmaDurchfuehrenden", EigenFirmaDurchfuehrenden)
        iu.AddDataParameter("EigenNameVerantDurchfuehrenden", EigenDurchfuehrender)
        iu.AddDataParameter("Brandrisiko", Brandrisiko)
        iu.AddDataParameter("BrandsicherheitswacheName", BrandrisikoName)
        iu.AddDataParameter("BrandsicherheitswacheGruppe", Arbeitsgruppe)
        iu.AddDataParameter("BrandsicherheitswacheZeit", ZeitAnwesend)
        iu.AddDataParameter("Brandschutzmassnahmen", Brandschutzmassnahmen)
        iu.AddDataParameter("FreigabeGiltBisDatum", FreigabeGiltBisDatum)
        iu.AddDataParameter("MelderBedienungsgruppen", MelderBediengruppe)
        iu.AddDataParameter("FreigabeName", FreigabeName)
        iu.AddDataParameter("Kontrollorgan", Kontrollorgan)
        iu.AddDataParameter("KontrollorganName", KontrollorganName)
        iu.AddDataParameter("KontrollorganDatum", KontrollorganDatum)
        iu.AddDataParameter("NachkontrolleDauer", NachkontrolleStunden)
        iu.AddDataParameter("InActive", 0)
        iu.AddDataParameter("CHDAT", Now)
        iu.AddDataParameter("CHUID", UID)

        ' A null freigabescheinId means a new permit. This method returns nothing, so a caller
        ' that needs the new AutoID has to query it, for example with GetFreigabescheinID.
        If freigabescheinId.HasValue Then
            iu.AddWhereParameter("AutoId", freigabescheinId)
            iu.PerformUpdate()
        Else
            iu.AddDataParameter("CRDAT", Now)
            iu.AddDataParameter("CRUID", UID)
            iu.PerformInsert()
        End If
    End Sub

    ''' <summary>
    ''' Lists the permits of one reference with only the key, three text columns and the creation
    ''' date. Inactive = True adds no InActive condition, so soft-deleted permits are included;
    ''' False keeps only active ones.
    ''' </summary>
    Public Shared Function GetFreigabescheineUebersicht(ByVal ds As TORTERIODataSource, ByVal FreigabescheinReference As Integer, ByVal Inactive As Boolean) As DataTable
        Dim sql As String = "SELECT [AutoID], [Auftraggeber],[Arbeitsort],[Arbeitsbereich],[CRDAT] " & vbNewLine
        sql &= "FROM [T_Brandschutzbuch_Freigabeschein] " & vbNewLine
        sql &= "WHERE FreigabescheinReference = @FreigabescheinReference " & vbNewLine
        If Inactive = False Then sql &= "and InActive = 0" & vbNewLine
        Return ds.RunQuery(sql, ds.GetNewParameter("@FreigabescheinReference", FreigabescheinReference))
    End Function

    ''' <summary>
    ''' Loads every stored column of one permit plus a ...Text column for each person field,
    ''' produced by dbo.PnrsToNames with ';' as the separator argument. There is no InActive
    ''' condition, so a soft-deleted permit can still be opened by its id; an unknown id gives an
    ''' empty table.
    ''' </summary>
    Public Shared Function GetFreigabeschein(ByVal ds As TORTERIODataSource, ByVal FreigabescheinID As Integer) As DataTable
        Dim sql As String = "SELECT [AutoID],[Auftraggeber],[Arbeitsort],[Arbeitsbereich],[Art],[Taetigkeit],[StartDatum],[EndDatum], " & vbNewLine
        sql &= "[StartDatumVon],[StartDatumBis],[EndDatumVon],[EndDatumBis],[FirmaDurchfuehrenden],[NameVerantDurchfuehrenden],[EigenFirmaDurchfuehrenden],[EigenNameVerantDurchfuehrenden],[Brandrisiko], " & vbNewLine
        sql &= "[BrandsicherheitswacheName],[BrandsicherheitswacheGruppe],[BrandsicherheitswacheZeit],[Brandschutzmassnahmen],[FreigabeGiltBisDatum], " & vbNewLine
        sql &= "[MelderBedienungsgruppen],[FreigabeName],[Kontrollorgan],[KontrollorganName],[KontrollorganDatum], " & vbNewLine
        sql &= "[NachkontrolleDauer], " & vbNewLine
        sql &= "dbo.PnrsToNames(Auftraggeber,';','','') as AuftraggeberText, " & vbNewLine
        sql &= " dbo.PnrsToNames(FirmaDurchfuehrenden,';','','') as FirmaDurchfuehrendenText, " & vbNewLine
        sql &= " dbo.PnrsToNames(NameVerantDurchfuehrenden,';','','') as NameVerantDurchfuehrendenText, " & vbNewLine
        sql &= " dbo.PnrsToNames(BrandsicherheitswacheName,';','','') as BrandsicherheitswacheNameText, " & vbNewLine
        sql &= " dbo.PnrsToNames(FreigabeName,';','','') as FreigabeNameText, " & vbNewLine
        sql &= " dbo.PnrsToNames(KontrollorganName,';','','') as KontrollorganNameText " & vbNewLine
        sql &= "FROM [T_Brandschutzbuch_Freigabeschein] " & vbNewLine
        sql &= "WHERE AutoID = @FreigabescheinID " & vbNewLine
        Return ds.RunQuery(sql, ds.GetNewParameter("@FreigabescheinID", FreigabescheinID))
    End Function

    ''' <summary>
    ''' Returns the highest AutoID in the whole permit table, whatever its reference or InActive
    ''' state. On an empty table max() yields NULL, and CInt of DBNull throws an
    ''' InvalidCastException.
    ''' </summary>
    Public Shared Function GetFreigabescheinID(ByVal ds As TORTERIODataSource) As Integer
        Dim sql As String = "SELECT max([AutoID]) as AutoID FROM [T_Brandschutzbuch_Freigabeschein]" & vbNewLine
        Return CInt(ds.RunQuery(sql).Rows(0).Item("AutoID"))
    End Function


    ''' <summary>
    ''' Returns the active Nachkontrolle rows of one permit. The left join to T_FM_Person keeps rows
    ''' whose PNR has no person, with IDENT then null. Called without the argument, the id is -1 and
    ''' the query matches FreigabescheinID = -1.
    ''' </summary>
    Public Shared Function GetNachkontrolle(ByVal ds As TORTERIODataSource, Optional FreigabescheinID As Integer = -1) As DataTable
        Dim sql As String = "SELECT [AutoID],[FreigabescheinID],[Datum],n.[PNR], p.IDENT,[CRDAT],[CHUID],[CHDAT],[Kommentar]  " & vbNewLine
        sql &= " FROM [T_Brandschutzbuch_Freigabeschein_Nachkontrolle] as n " & vbNewLine
        sql &= " left join T_FMS_Person as p on p.PNR = n.PNR" & vbNewLine
        sql &= " WHERE FreigabescheinID = @FreigabescheinID and InActive = 0" & vbNewLine
        Return ds.RunQuery(sql, ds.GetNewParameter("@FreigabescheinID", FreigabescheinID))
    End Function

    ''' <summary>
    ''' Soft delete: the permit row stays and only InActive becomes 1, so
    ''' GetFreigabescheineUebersicht with Inactive = False and GetMelder skip it. Its Nachkontrolle
    ''' and Massnahmen rows are not changed here.
    ''' </summary>
    Public Shared Sub DeleteFreigabescheinByID(ByVal ds As TORTERIODataSource, ByVal FreigabescheinID As Integer, ByVal UID As String)
        Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_Freigabeschein")
        iu.AddDataParameter("CHUID", UID)
        iu.AddDataParameter("CHDAT", Now)
        iu.AddDataParameter("InActive", 1)
        iu.AddWhereParameter("AutoId", FreigabescheinID)
        iu.PerformUpdate()
    End Sub
    ''' <summary>
    ''' Soft-deletes one Nachkontrolle row by AutoId; GetNachkontrolle no longer returns it
    ''' afterwards.
    ''' </summary>
    Public Shared Sub DeleteFreigabescheinNachkontrolleByID(ByVal ds As TORTERIODataSource, ByVal AutoID As Integer, ByVal UID As String)
        Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_Freigabeschein_Nachkontrolle")
        iu.AddDataParameter("CHUID", UID)
        iu.AddDataParameter("CHDAT", Now)
        iu.AddDataParameter("InActive", 1)
        iu.AddWhereParameter("AutoId", AutoID)
        iu.PerformUpdate()
    End Sub
    ''' <summary>
    ''' Soft-deletes one measure link; AutoID must be the link's ID column from GetMassnahmen, not
    ''' its LookUpID.
    ''' </summary>
    Public Shared Sub DeleteFreigabescheinMassnahmeByID(ByVal ds As TORTERIODataSource, ByVal AutoID As Integer, ByVal UID As String)
        Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_Freigabeschein_Massnahmen")
        iu.AddDataParameter("CHUID", UID)
        iu.AddDataParameter("CHDAT", Now)
        iu.AddDataParameter("InActive", 1)
        iu.AddWhereParameter("ID", AutoID)
        iu.PerformUpdate()
    End Sub
    ''' <summary>
    ''' Builds one string from every MelderBedienungsgruppen value of the active permits of the
    ''' given reference, each followed by ';', splits it
    ''' on ';' and keeps distinct non-empty entries. For example, "12;" and "7;12" give "12;;7;12;",
    ''' which yields 12 and 7. These are sorted as strings, so "12" comes before "7".
    ''' </summary>
    Public Shared Function GetMelder(ByVal ds As TORTERIODataSource, ByVal FreigabescheinReference As Integer) As DataTable
        Dim sql As String
        sql = "select distinct PNR as MelderNr " & vbNewLine
        sql &= "From dbo.spSplitString(stuff( " & vbNewLine
        ' FOR XML PATH('') joins the per-row values into one string; a row whose
        ' MelderBedienungsgruppen is NULL gives NULL after + ';' and is left out of the joined
        ' text.
        sql &= "(select MelderBedienungsgruppen + ';' from T_Brandschutzbuch_Freigabeschein " & vbNewLine
        sql &= "where FreigabescheinReference = @FreigabescheinReference and InActive = 0 " & vbNewLine
        sql &= "For XML PATH(''))  " & vbNewLine
        ' STUFF with start 1, length 0 and an empty insert leaves the text unchanged; the result
        ' is split on ';' by dbo.spSplitString, whose output column is read as PNR.
        sql &= ", 1, 0, '') ,';') " & vbNewLine
        sql &= "where PNR <> '' " & vbNewLine
        sql &= "order by PNR " & vbNewLine
        Return ds.RunQuery(sql, ds.GetNewParameter("@FreigabescheinReference", FreigabescheinReference))
    End Function
    ''' <summary>
    ''' Looks up HauptNrBez for one person id. Trailing ';' characters are removed first, so a
    ''' stored value such as "4711;" is queried as "4711". Appending "" turns a Nothing result into
    ''' an empty string. A Nothing PNR fails at TrimEnd with a NullReferenceException.
    ''' </summary>
    Public Shared Function SelectTelefonnummerFromPNR(ByVal ds As TORTERIODataSource, ByVal PNR As String) As String
        Dim sql As String = "SELECT HauptNrBez FROM T_telvz_vwMitarbeiterErw WHERE Id=@pnr"
        Return ds.GetValue(sql, ds.GetNewParameter("@pnr", PNR.TrimEnd(";"c))) & ""
    End Function

    ''' <summary>
    ''' Returns the selectable lookup entries for one BEREICH/SUBBEREICH/NAME triple; their ID
    ''' values are what InsertUpdateBrandschutzFreigabescheinMassnahmen stores as LookUpId.
    ''' </summary>
    Public Shared Function GetAlleMassnahmen(ByVal ds As TORTERIODataSource, ByVal bereich As String, subbereich As String, ByVal name As String) As DataTable
        Dim sql As String = "select ID, DISPLAY_NAME, VALUE_STR " & vbNewLine
        sql &= " From T_FM_LOOKUP " & vbNewLine
        sql &= " where BEREICH = @bereich and SUBBEREICH = @subbereich and NAME = @name"

        Return ds.RunQuery(sql, ds.GetNewParameter("@bereich", bereich), ds.GetNewParameter("@subbereich", subbereich), ds.GetNewParameter("@name", name))
    End Function

    ''' <summary>
    ''' Returns the active measure links of a permit with the lookup display text. The left join
    ''' keeps links whose LookUpId matches no T_FM_LOOKUP row, with DISPLAY_NAME and LookUpID then
    ''' null.
    ''' </summary>
    Public Shared Function GetMassnahmen(ByVal ds As TORTERIODataSource, ByVal FreigabescheinID As Integer) As DataTable
        Dim sql As String = "SELECT l.DISPLAY_NAME, m.ID, l.ID as LookUpID " & vbNewLine
        sql &= " From [T_Brandschutzbuch_Freigabeschein_Massnahmen] as m " & vbNewLine
        sql &= " left join T_FM_LOOKUP as l " & vbNewLine
        sql &= " On m.[LookUpId] = l.ID " & vbNewLine
        sql &= " where m.[FreigabescheinID] = @FreigabescheinID and InActive = 0"
        Return ds.RunQuery(sql, ds.GetNewParameter("@FreigabescheinID", FreigabescheinID))
    End Function
#End Region

#Region "Brandschutzkontrollen"

    ''' <summary>
    ''' Returns all Obergruppen ordered by sortierung, or only those of one norm when NormID is not
    ''' -1. On any exception the user sees a MsgBox and Nothing is returned, so callers have to
    ''' check for Nothing.
    ''' </summary>
    Public Shared Function GetBrandschutzObergruppen(ByVal ds As TORTERIODataSource, ByVal NormID As Int32) As DataTable
        Try
            Dim sql As String = ""
            sql = "select * from T_Brandschutzbuch_EigenkontrolleObergruppen" & vbNewLine


            If NormID <> -1 Then
                sql &= " where normrefid=" & NormID & vbNewLine
            End If

            sql &= " order by sortierung "
            Return ds.RunQuery(sql)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Brandschutzobergruppen " & ex.Message, vbCritical)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns the Eigenkontrolle definitions of one rkv_id, each joined to its Obergruppe and
    ''' ordered by norm, group sortierung and own sortierung. The left join to the norm table keeps
    ''' groups without a norm, and SQL Server sorts their NULL norm first. OGrpAutoId and NormID of
    ''' -1 mean no filter. Errors go to a MsgBox and Nothing is returned.
    ''' </summary>
    Public Shared Function GetEigenkontrollenDef(ByVal ds As TORTERIODataSource, ByVal BrandID As Integer, ByVal OGrpAutoId As Int32, ByVal jahr As String, ByVal liegID As String, ByVal NormID As Int32) As DataTable
        Try
            Dim sql As String = ""
            sql &= "select kont.*,grp.Obergruppenname,grp.autoid as OGrpID,grp.normrefid,0 as uebernahme  " & vbNewLine

            ' For liegID "Vorlage" the month columns and the jahr filter are left out, so rows of
            ' every year are read; for any other value one ter column per month is added.
            If liegID <> "Vorlage" Then
                'Termin  erstellt, eventuell vorhanden
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-Jänner' and ZuIDText=@liegID) as terJan " & vbNewLine
                ' Each ter column counts T_FM_TERMINE rows named 'Brandschutzbuch' for this
                ' control (ZuID = AutoID), this liegID and that month's "Eigenkontrolle-<month>"
                ' category. A control with one March appointment gets terMar = 1; none gives 0.
                ' InsertEigenkontrollenDefDatum builds its category from Monat, so Monat values
                ' must use these same spellings.
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-Februar' and ZuIDText=@liegID) as terFeb " & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-März' and ZuIDText=@liegID) as terMar " & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-April' and ZuIDText=@liegID) as terApr" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-Mai' and ZuIDText=@liegID) as terMai" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-Juni' and ZuIDText=@liegID) as terJun" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-Juli' and ZuIDText=@liegID) as terJul" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-August' and ZuIDText=@liegID) as terAug" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-September' and ZuIDText=@liegID) as terSep" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-Oktober' and ZuIDText=@liegID) as terOkt" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-November' and ZuIDText=@liegID) as terNov" & vbNewLine
                sql &= ",(select count(tername) from T_FM_TERMINE ter where kont.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = 'Eigenkontrolle-Dezember' and ZuIDText=@liegID) as terDez" & vbNewLine

            End If


            ' pnrs concatenates the pnr of every assigned person, each with a trailing ';', so
            ' persons 101 and 205 give for example "101;205;"; with no person the subquery yields
            ' NULL.
            sql &= ",(select pnr+ ';' as [text()] from t_brandschutzbuch_eigenkontrollePerson zuwP where zuwp.eigenkontrolleid = kont.autoid FOR XML path('') ) as pnrs" & vbNewLine

            sql &= "from T_Brandschutzbuch_Eigenkontrolle kont " & vbNewLine
            sql &= "inner join T_Brandschutzbuch_EigenkontrolleObergruppen grp on kont.OberGrpID = grp.AutoID" & vbNewLine
            sql &= " left join T_Brandschutzbuch_EigenkontrolleNormen norm on norm.AutoID = grp.NormRefID" & vbNewLine


            ' where 1=1 lets every later condition start with " and", whether or not earlier ones
            ' were added.
            sql &= "where 1=1" & vbNewLine
            If liegID <> "Vorlage" Then
                sql &= " and kont.jahr=@jahr " & vbNewLine
            End If
            If OGrpAutoId <> -1 Then
                ' OGrpAutoId and NormID are Int32 values written into the text as numbers; liegID
                ' and jahr go in as parameters.
                sql &= " and grp.autoid=" & OGrpAutoId & " " & vbNewLine
            End If

            ' The rkv_id filter applies in both modes, so the "Vorlage" case returns the
            ' definitions stored with rkv_id 'Vorlage'.
            sql &= " and rkv_id=@liegID" + vbNewLine
            If NormID <> -1 Then
                sql &= " and grp.normrefid=" & NormID & vbNewLine
            End If


            sql &= " order by   norm.norm,grp.Sortierung,kont.sortierung"
            ' Both parameters are always supplied, even when @jahr is not in the text; appending
            ' "" turns a Nothing argument into an empty string.
            Return ds.RunQuery(sql, ds.GetNewParameter("@liegID", liegID & ""), ds.GetNewParameter("@jahr", jahr & ""))
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Eigenkontrollen " & ex.Message, vbCritical)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Inserts one definition row. String values have single quotes doubled and are wrapped in
    ''' quotes, numbers are written as they are, Kontrolle is stored in kontrollejahr and crdat
    ''' comes from the server's getdate(). A failure is only shown in a MsgBox, so the caller cannot
    ''' tell whether the row was written.
    ''' </summary>
    Public Shared Sub InsertEigenkontrollenDef(ByVal ds As TORTERIODataSource, ByVal RKV_ID As String, ByVal BrandID As Integer, ByVal jahr As String, ByVal ObergruppenId As Integer, ByVal Inhalt As String, ByVal Ziel As String, ByVal Hinweis As String, ByVal Sort As Integer, ByVal UserID As Integer, ByVal Kontrolle As Integer)
        Try
            Dim sql As String
            sql = "insert into T_Brandschutzbuch_Eigenkontrolle(rkv_id,brandbuchid,jahr,obergrpid,inhalt,zielsetzung,hinweis,sortierung,kontrollejahr,cruid,crdat) values"
            sql &= "(" & "'" & Strings.Replace(RKV_ID, "'", "''") & "'" & "," & BrandID & ",'" & Strings.Replace(jahr, "'", "''") & "'," & ObergruppenId & ",'" & Strings.Replace(Inhalt, "'", "''") & "','" & Strings.Replace(Ziel, "'", "''") & "','" & Strings.Replace(Hinweis, "'", "''") & "'," & Sort & "," & Kontrolle & "," & UserID & ",getdate())"
            ds.ExcecuteNonQuery(sql)
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Eigenkontrollen " & ex.Message, vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the non-empty links of one brandbuch. When it has none, the fallback returns every
    ''' row of t_brandschutzbuch whose link is not NULL, which can include empty strings and links
    ''' of other brandbuch values; for example, a brandbuch 3 without a link returns all links
    ''' stored anywhere.
    ''' </summary>
    Public Shared Function GetLinkByBrandID(ByVal ds As TORTERIODataSource, ByVal BrandId As Integer) As DataTable

        Try
            Dim sql As String = "select link from t_brandschutzbuch where isnull(link,'') <> '' and brandbuch=" & BrandId
            Dim dt As DataTable = ds.RunQuery(sql)
            If dt.Rows.Count = 0 Then
                sql = "select link from t_brandschutzbuch where link is not null "
                dt = ds.RunQuery(sql)
            End If
            Return dt
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Links" & ex.Message, vbCritical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the edited fields of one definition row back by autoid; dr must hold inhalt,
    ''' zielsetzung, hinweis, sortierung, kontrollejahr and autoid. Text fields have quotes doubled,
    ''' while sortierung, kontrollejahr and autoid are written as the row's values in text form.
    ''' </summary>
    Public Shared Sub UpdateEigenkontrolle(ByVal ds As TORTERIODataSource, dr As DataRow)
        Try
            Dim sql As String = "update T_Brandschutzbuch_Eigenkontrolle set inhalt='" & Strings.Replace(dr("inhalt").ToString(), "'", "''") & "',zielsetzung='" & Strings.Replace(dr("zielsetzung").ToString(), "'", "''") & "',Hinweis='" & Strings.Replace(dr("hinweis").ToString(), "'", "''") & "'"
            sql &= ",sortierung = " & dr("sortierung") & ",kontrollejahr=" & dr("kontrollejahr")
            sql &= " where autoid = " & dr("autoid")
            ds.ExcecuteNonQuery(sql)
        Catch ex As Exception
            MsgBox("Fehler beim Update der Brandschutzkontrollen" & ex.Message, vbCritical)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the definition row physically, unlike the permit deletes, which only set InActive;
    ''' rows in other tables that refer to it are not touched here.
    ''' </summary>
    Public Shared Sub DeleteEigenkontrolle(ByVal ds As TORTERIODataSource, EigenkontrolleAutoID As Integer)
        Try
            Dim sql As String
            sql = "delete from T_Brandschutzbuch_Eigenkontrolle where autoid=" & EigenkontrolleAutoID
            ds.ExcecuteNonQuery(sql)
        Catch ex As Exception
            MsgBox("Fehler beim Löschen der Eigenkontrollen " & ex.Message, vbCritical)

        End Try
    End Sub
    ''' <summary>
    ''' Records one month for a definition. AbortEvent is called first with the same TerName and
    ''' category pair that the ter columns count. A T_Brandschutzbuch_EigenkontrolleDatum row is
    ''' then added only if none exists yet for this control and Monat and an appointment exists for
    ''' the control, its rkv_id and that category. AbortEvent runs even when no row is added; dr
    ''' needs autoid and rkv_id.
    ''' </summary>
    Public Shared Sub InsertEigenkontrollenDefDatum(ByVal ds As TORTERIODataSource, ByVal UID As Integer, dr As DataRow, Monat As String)
        Try
            PMClient.AbortEvent(ds, "Brandschutzbuch", "Eigenkontrolle-" & Monat, CStr(dr("autoid")))

            Dim sql As String
            sql = "select autoid from T_Brandschutzbuch_EigenkontrolleDatum  where eigenkontrolleid=" & dr("autoid") & " and Monat=@Monat"
            Dim dtex As DataTable = ds.RunQuery(sql, ds.GetNewParameter("@Monat", Monat & ""))

            Dim termin As String
            termin = "select * from T_FM_TERMINE where ZuID =" & dr("autoid") & " and ZuIDText=@rkv_id and TerKategorie=@TerKategorie"
            Dim ter As DataTable = ds.RunQuery(termin, ds.GetNewParameter("@rkv_id", dr("rkv_id") & ""), ds.GetNewParameter("@TerKategorie", "Eigenkontrolle-" & Monat))

            ' Example: Monat "März" with one "Eigenkontrolle-März" appointment and no Datum row
            ' inserts one row; a second call finds that row and inserts nothing, so repeated calls
            ' add no second row.
            If dtex.Rows.Count = 0 AndAlso ter.Rows.Count > 0 Then
                sql = "insert into T_Brandschutzbuch_EigenkontrolleDatum(eigenkontrolleid,monat,chuid,chdat) values("
                sql &= dr("autoid") & ",'" & Strings.Replace(Monat, "'", "''") & "'," & UID & ",getdate())"
                ds.ExcecuteNonQuery(sql)
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Eigenkontrollen " & ex.Message, vbCritical)

        End Try
    End Sub
    ''' <summary>
    ''' Removes every Datum row of this control for that Monat, the counterpart of
    ''' InsertEigenkontrollenDefDatum; appointments are not read and AbortEvent is not called here.
    ''' </summary>
    Public Shared Sub DeleteEigenkontrollenDefDatum(ByVal ds As TORTERIODataSource, dr As DataRow, Monat As String)
        Try
            Dim sql As String
            sql = "delete from T_Brandschutzbuch_EigenkontrolleDatum where eigenkontrolleid=" & dr("autoid") & " and monat='" & Strings.Replace(Monat, "'", "''") & "'"
            ds.ExcecuteNonQuery(sql)
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Eigenkontrollen " & ex.Message, vbCritical)

        End Try
    End Sub

#End Region


End Class
