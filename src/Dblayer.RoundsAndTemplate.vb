' Static data-access methods of the partial Dblayer class for the fire-protection book. They cover
' inspection rounds and their defects, definition entries stored in t_brandschutzbuch, properties,
' links, and the norms and upper groups used for self-checks. Each method takes a
' TORTERIODataSource and builds SQL text, some with named parameters from GetNewParameter and some
' by concatenation. The SQL runs through RunQuery, ExcecuteNonQuery, GetFirstRow or an
' InsertUpateManager. Defects point to their round through refidrundgang, and
' T_Brandschutzbuch_RundgangMangelUebernahme links a defect from one round (VonRundgangID) to
' another (NachRundgangID). Exceptions are caught inside each method: most log through LogHandler,
' while the definition, group and norm methods show a message box.
Imports System.Data.Common
Imports PMRuntime.ClientInterface
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.DBTools
Imports TORTERIO.XMLStructure
Imports PMRuntime
Imports TORTERIO.LogTools

Partial Public Class Dblayer

    ''' <summary>
    ''' Returns the rounds plus computed columns: the wirtschaftskoerper of the joined property, the
    ''' number of matching documents (bilder), and the total and fixed defect counts per round. Rows
    ''' are sorted by RundgangWann. A Nothing result means the query failed and the error was
    ''' logged.
    ''' </summary>
    Public Shared Function GetRundgangdatenAlle(ByVal ds As TORTERIODataSource, ByVal Jahr As Integer, ByVal Monat As Integer, ByVal Filter As Boolean, ByVal cmbFilter As String, ByVal LiegID As String, ByVal FilterJahr As String, ByVal BrandbuchID As String, ByVal FilterMonat As Boolean) As DataTable

        Try

            Dim params As New List(Of DbParameter)
            Dim sql As String = "select T_Brandschutzbuch_Rundgang.*,0 as report,lieg.wirtschaftskoerper" & vbCrLf
            ' The document count matches the first six characters of RKV_ID against @liegidkurz,
            ' because SQL Server's SUBSTRING with start 0 and length 7 yields six characters. It
            ' also matches characters 12 to 16 of RKV_ID against the round's AutoID.
            sql = sql & ",(select COUNT(*) from T_DOC_EXT where CategoryID=" & 1460 & " and WID=" & 15 & " and substring(RKV_ID,0,7)= @liegidkurz and substring(RKV_ID,12,5) = T_Brandschutzbuch_Rundgang.AutoID  ) as bilder" & vbCrLf
            ' Substring(0, 6) throws when LiegID is Nothing or shorter than six characters, so the
            ' catch block turns that into a logged error and a Nothing result.
            params.Add(ds.GetNewParameter("liegidkurz", LiegID.ToString().Substring(0, 6)))
            sql &= ",(Select COUNT(*) from T_Brandschutzbuch_Rundgangmangel where T_Brandschutzbuch_Rundgangmangel.refidrundgang= T_Brandschutzbuch_Rundgang.autoid) As cntVorhanden" & vbCrLf
            sql &= ",(Select COUNT(*) from T_Brandschutzbuch_Rundgangmangel where T_Brandschutzbuch_Rundgangmangel.refidrundgang= T_Brandschutzbuch_Rundgang.autoid And T_Brandschutzbuch_Rundgangmangel.behoben=1) As cntBehoben" & vbCrLf
            sql &= " from T_Brandschutzbuch_Rundgang" & vbCrLf
            ' The left join keeps rounds whose rkv_id has no property row; wirtschaftskoerper is
            ' then NULL.
            sql &= "Left Join t_liegenschaft lieg On  lieg.liegid = rkv_id" & vbCrLf
            ' "1=1" lets each optional condition below start with "and", whichever of them are
            ' added.
            sql &= "  where 1=1 " & vbCrLf

            If Filter Then
                If FilterMonat Then
                    ' The date's text form starts yyyy-MM, so the first seven characters are
                    ' compared with Jahr, a dash and the two-digit month. Right("00" & Monat, 2)
                    ' pads the month, e.g. Monat 3 gives "03" and Monat 12 gives "12".
                    sql = sql & " And left(cast(RundgangWann As Date),7) = '" & Jahr & "-" & Right("00" & Monat, 2) & "' " & vbCrLf
                Else
                    ' Without the month flag, only the first four characters, the year, are
                    ' compared.
                    sql = sql & " and left(cast(RundgangWann as date),4) = '" & Jahr & "' " & vbCrLf
                End If
            End If

            ' The cases compare against exact display texts, so any other text adds no condition
            ' and returns rounds of all properties, the same as "für alle Liegenschaften".
            Select Case cmbFilter
                Case "für diese Liegenschaft"
                    sql = sql & " and rkv_id=@liegid" & vbCrLf
                    params.Add(ds.GetNewParameter("liegid", If(LiegID, "")))
                Case "für alle Liegenschaften"

                Case "für dieses Brandschutzbuch (Jahres bezogen)"
                    sql = sql & " and rkv_id=@liegid" & vbCrLf
                    sql = sql & " and jahr=@filterjahr" & vbCrLf
                    params.Add(ds.GetNewParameter("liegid", If(LiegID, "")))
                    params.Add(ds.GetNewParameter("filterjahr", If(FilterJahr, "")))
            End Select

            sql &= " order by RundgangWann" & vbCrLf

            Return ds.RunQuery(sql, params.ToArray())
        Catch ex As Exception
            LogHandler.LogError(GetType(FRundgangedit), "Fehler beim Auslesen der Rundgangdaten. ", ex)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Removes a round, its own defects and every transfer record where the round is the source or
    ''' the target.
    ''' </summary>
    Public Shared Sub DeleteRundgangByID(ByVal ds As TORTERIODataSource, ByVal RundgangId As Integer)

        Try

            Dim sql As String = "delete T_Brandschutzbuch_Rundgang  where autoid=" & RundgangId
            ' Each delete is a separate statement, so a failure in a later one leaves the earlier
            ' deletes in place; the exception is logged and not passed to the caller.
            ds.ExcecuteNonQuery(sql)
            sql = "delete T_Brandschutzbuch_RundgangMangel  where refidrundgang=" & RundgangId
            ds.ExcecuteNonQuery(sql)
            sql = "delete from T_Brandschutzbuch_RundgangMangelUebernahme where VonRundgangID=" & RundgangId & " or NachRundgangID=" & RundgangId
            ds.ExcecuteNonQuery(sql)
        Catch ex As Exception
            LogHandler.LogError(GetType(ucRundgang), "Fehler beim Löschen der Daten. ", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns the round's own defects followed by the defects carried into it from other rounds.
    ''' Placeholder columns are added for the grid, and the responsible-person names are filled in
    ''' afterwards.
    ''' </summary>
    Public Shared Function GetRundgangmangelByID(ByVal ds As TORTERIODataSource, ByVal RundgangId As Integer, ByVal RKVID As String) As DataTable

        Try

            ' Both branches read the same table, so mang.* and * line up column by column. UNION
            ' removes identical rows, so a defect with several order assignments collapses to one
            ' row. Own rows get createAuftrag "Auftrag anlegen" only when no assignment of type
            ' Brandschutzrundgangmangel exists; carried-in rows get NULL there and the status text
            ' "Von Rundgang übernommen".
            Dim sql As String = "SELECT mang.*
											, '' AS statustext
											, 'löschen ES1' AS delES1
											, 'löschen ES2' AS delES2
											, '' AS BehebungsverantwortlicherIdent
											, iif(zuw.AuftragID is null, 'Auftrag anlegen', '') createAuftrag
										FROM T_Brandschutzbuch_RundgangMangel mang
										left join ATV_Auftrag_Zuw_Typed zuw on zuw.ASSIGN_VALUE_INT = mang.AutoID and zuw.ASSIGN_TYPE = @assigntype
										WHERE refidrundgang = @rundgangid

										UNION --	'union für die mängel die übernommen wurden <> rundgangid damit nicht doppelt vorkommen beim ausgehenden 

										SELECT *
											, 'Von Rundgang übernommen'
											, 'löschen ES1' AS delES1
											, 'löschen ES2' AS delES2
											, '' AS BehebungsverantwortlicherIdent
											, null as createAuftrag
										FROM T_Brandschutzbuch_RundgangMangel
										WHERE autoid IN (
												SELECT mangelid
												FROM T_Brandschutzbuch_RundgangMangelUebernahme
												WHERE nachrundgangid = @rundgangid
												)
										"

            Dim params As DbParameter() = {ds.GetNewParameter("rundgangid", RundgangId), ds.GetNewParameter("assigntype", "Brandschutzrundgangmangel")}
            Dim dt As DataTable = ds.RunQuery(sql, params)

            ' For each row with a stored BehebungsverantwortlicherPNR, the result of
            ' FMPerson.PNRs2Names with separator ";" replaces the empty placeholder column. Rows
            ' without a value keep the empty string.
            For Each dr As DataRow In dt.Rows
                If Not IsDBNull(dr("BehebungsverantwortlicherPNR")) Then
                    dr("BehebungsverantwortlicherIdent") = FMPerson.PNRs2Names(ds, CStr(dr("BehebungsverantwortlicherPNR")), ";")
                End If
            Next

            Return dt
        Catch ex As Exception
            LogHandler.LogError(GetType(FRundgangMangel), "Fehler beim Auslesen der Mängel. ", ex)
            Return Nothing

        End Try

    End Function

    Public Shared Function InsertMangelRundgang(ByVal ds As TORTERIODataSource, ByVal Beschreibung As String, ByVal RundgangId As Integer, ByVal uid As Integer) As Boolean

        Try

            ' Single quotes in the description are doubled so they stay inside the SQL literal.
            ' The creation date comes from the database server's getdate().
            Dim sql As String = "insert into T_Brandschutzbuch_RundgangMangel (Beschreibung,refidRundgang,cruid,crdat) values('" & Replace(Beschreibung, "'", "''") & "'," & RundgangId & "," & uid & ",getdate())"
            ds.ExcecuteNonQuery(sql)
            Return True
        Catch ex As Exception
            LogHandler.LogError(GetType(FRundgangMangel), "Fehler beim Einfügen der Daten. ", ex)
            Return False

        End Try

    End Function

    Public Shared Function DeleteMangelRundgangByID(ByVal ds As TORTERIODataSource, ByVal MangelID As Integer) As Boolean

        Try

            ' Deletes the defect and then its transfer records; the method returns False if either
            ' statement throws.
            Dim sql As String = "delete T_Brandschutzbuch_RundgangMangel  where autoid=" & MangelID
            ds.ExcecuteNonQuery(sql)
            sql = "delete from T_Brandschutzbuch_RundgangMangelUebernahme where mangelid=" & MangelID
            ds.ExcecuteNonQuery(sql)
            Return True
        Catch ex As Exception
            LogHandler.LogError(GetType(ucRundgang), "Fehler beim Löschen der Daten. ", ex)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The argument is compared with refidrundgang, so this counts the defect rows of the round
    ''' with that ID. If the query fails, cnt keeps its default and 0 is returned.
    ''' </summary>
    Public Shared Function GetCntMangeByID(ByVal ds As TORTERIODataSource, ByVal MangelId As Integer) As Integer

        Dim cnt As Integer

        Try

            Dim sql As String = "select COUNT(*) as cnt from T_Brandschutzbuch_Rundgangmangel where T_Brandschutzbuch_Rundgangmangel.refidrundgang=" & MangelId
            cnt = CInt(ds.RunQuery(sql).Rows(0)("cnt"))
        Catch ex As Exception
            LogHandler.LogError(GetType(FRundgangMangel), "Fehler beim Auslesen der Mängel. ", ex)

        End Try

        Return cnt

    End Function

    Public Shared Function GetCntMangeBehobenByID(ByVal ds As TORTERIODataSource, ByVal MangelId As Integer) As Integer

        Dim cnt As Integer

        Try

            ' Same count restricted to behoben=1, e.g. a round with 5 defects of which 2 are fixed
            ' gives 2.
            Dim sql As String = "select COUNT(*) as cnt from T_Brandschutzbuch_Rundgangmangel where behoben=1 and refidrundgang=" & MangelId
            cnt = CInt(ds.RunQuery(sql).Rows(0)("cnt"))
        Catch ex As Exception
            LogHandler.LogError(GetType(FRundgangMangel), "Fehler beim Auslesen der Mängel. ", ex)

        End Try

        Return cnt

    End Function

    ''' <summary>
    ''' Returns the highest AutoID among rounds with the given rkv_id, or 0 when none exists.
    ''' </summary>
    Public Shared Function GetLetzteRundgangIDByRKVID(ByVal ds As TORTERIODataSource, ByVal RKVID As String) As Integer

        Try

            Dim sql As String = ""
            sql &= "select * from T_Brandschutzbuch_Rundgang" & vbCrLf
            ' Descending AutoID puts the newest round in the first row.
            sql = sql & "where rkv_id = @rkvid order by AutoID desc" & vbCrLf

            Dim dt As DataTable = ds.RunQuery(sql, {ds.GetNewParameter("rkvid", If(RKVID, ""))})

            If dt.Rows.Count > 0 Then
                Return CInt(dt.Rows(0)("autoid"))
            End If

            Return 0
        Catch ex As Exception
            ' After the catch, the function reaches its end without a Return, so VB returns the
            ' Integer default 0.
            LogHandler.LogError(GetType(FRundgangMangel), "Fehler beim Auslesen der RundgangID ", ex)

        End Try

    End Function

    ''' <summary>
    ''' The constant column dokumente carries the text "Dokumente" on every definition row.
    ''' </summary>
    Public Shared Function GetBrandschutzbuchDef(ByVal ds As TORTERIODataSource) As DataTable

        Try

            ' Definitions share the table with other entries and are marked by rkv_id
            ' 'DRARALIO_DEF'.
            Dim sql As String = "select *,'Dokumente' as dokumente from t_brandschutzbuch where rkv_id='DRARALIO_DEF' order by sortierung"

            Return ds.RunQuery(sql)
        Catch ex As Exception
            LogHandler.LogError(GetType(FDefEdit), "Fehler beim Hinzufügen der Definition.", ex)
            Return Nothing

        End Try

    End Function

    Public Shared Function GetBrandschutzbuchTypen(ByVal ds As TORTERIODataSource) As DataTable

        Try


            ' DISTINCT runs over the whole table, not only definition rows; a NULL brandtyp
            ' appears as a single row.
            Dim sql As String = "select distinct brandtyp from t_brandschutzbuch order by brandtyp"


            Return ds.RunQuery(sql)
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Befüllen der Combo", ex)
            Return Nothing

        End Try

    End Function

    Public Shared Sub InsertBrandschutzbuchDef(ByVal ds As TORTERIODataSource, ByVal Brandeintrag As String)

        Try

            ' The maximum is taken over the whole table, not only definition rows. The new entry
            ' goes 100 above it, e.g. 700 gives 800. On an empty table max returns NULL, and the
            ' first entry gets 100.
            Dim sql As String = "select max(sortierung) as sortierung from t_brandschutzbuch "
            Dim dr As DataRow = ds.GetFirstRow(sql)

            Dim iu As New InsertUpateManager(ds, "T_brandschutzbuch")
            iu.AddDataParameter("rkv_id", "DRARALIO_DEF")
            iu.AddDataParameter("Brandeintrag", Brandeintrag)
            iu.AddDataParameter("sortierung", If(IsDBNull(dr("sortierung")), 0, dr("sortierung")) + 100)
            iu.PerformInsert()
        Catch ex As Exception
            ' Errors here are shown in a message box instead of being logged, and the caller is
            ' not told the insert failed.
            MsgBox("Fehler beim Einfügen einer Definition" & ex.Message, MsgBoxStyle.Critical)

        End Try

    End Sub

    ''' <summary>
    ''' Overwrites all listed columns of the row with the given autoid. Sortierung arrives as text
    ''' and is passed on unchanged.
    ''' </summary>
    Public Shared Sub UpdateBrandschutzbuchDef(ByVal ds As TORTERIODataSource, ByVal AutoID As Integer, ByVal BrandNR As String, ByVal Brandtyp As String, ByVal DocAnzahl As Integer, ByVal Brandeintrag As String, ByVal link As String, ByVal Sortierung As String)

        Try

            Dim iu As New InsertUpateManager(ds, "T_brandschutzbuch")
            ' Every update also sets rkv_id to DRARALIO_DEF, so the row is always kept as a
            ' definition row.
            iu.AddDataParameter("rkv_id", "DRARALIO_DEF")
            iu.AddDataParameter("Brandeintrag", Brandeintrag)
            iu.AddDataParameter("sortierung", Sortierung)
            iu.AddDataParameter("link", link)
            iu.AddDataParameter("brandnr", BrandNR)
            iu.AddDataParameter("brandtyp", Brandtyp)
            iu.AddDataParameter("docanzahl", DocAnzahl)
            iu.AddWhereParameter("autoid", AutoID)
            iu.PerformUpdate()
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen einer Definition" & ex.Message, MsgBoxStyle.Critical)

        End Try

    End Sub

    Public Shared Function DeleteBrandschutzbuchDefByAutoid(ByVal ds As TORTERIODataSource, ByVal Autoid As Integer) As Boolean

        Try

            ' Deletes by autoid alone, so any row of t_brandschutzbuch with that ID is removed,
            ' not only definition rows.
            Dim sql As String = "delete from t_brandschutzbuch where autoid=" & Autoid
            ds.ExcecuteNonQuery(sql)
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Löschen einer Definition" & ex.Message, MsgBoxStyle.Critical)
            Return False

        End Try

    End Function

    Public Shared Function GetAlleLiegenschaften(ByVal ds As TORTERIODataSource) As DataTable

        Try

            ' Builds the display text "wirtschaftskoerper (liegid)", e.g. "A" and "X1" give "A
            ' (X1)". With + concatenation, a NULL wirtschaftskoerper makes the whole text NULL.
            Dim sql As String = "select liegid,wirtschaftskoerper + ' (' + liegid + ')' as wirtschaftsk from t_liegenschaft order by wirtschaftskoerper "

            Return ds.RunQuery(sql)
        Catch ex As Exception
            LogHandler.LogError(GetType(FDefEdit), "Fehler beim Hinzufügen der Definition.", ex)
            Return Nothing

        End Try

    End Function

    Public Shared Function GetLinkFromBrandschutzbuch(ByVal ds As TORTERIODataSource, ByVal rkvid As String) As DataTable

        Try

            ' The pattern matches every rkv_id that contains the given value anywhere, so longer
            ' IDs that include it also match. Only rows whose BrandTyp is "link" are returned.
            Dim sql As String = "select link from T_Brandschutzbuch where RKV_ID like '%' + @rkvid + '%' and BrandTyp = 'link'"

            Return ds.RunQuery(sql, {ds.GetNewParameter("rkvid", If(rkvid, ""))})
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen des Links (Begehung). ", ex)
            Return Nothing

        End Try

    End Function

    Public Shared Function GetInfoEigenkontrollen(ByVal ds As TORTERIODataSource, ByVal rkvid As String, ByVal jahr As String) As String

        Try

            Return ""
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Eigenkontrollen. ", ex)
            Return ""

        End Try

    End Function

    Public Shared Function GetInfoUebung(ByVal ds As TORTERIODataSource, ByVal rkvid As String, ByVal jahr As String) As String

        Try

            Return ""
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Übungsdaten. ", ex)
            Return ""

        End Try

    End Function

    Public Shared Function GetInfoRundgang(ByVal ds As TORTERIODataSource, ByVal rkvid As String, ByVal jahr As String) As String

        Try

            Return ""
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Rundgangdaten. ", ex)
            Return ""

        End Try

    End Function

    Public Shared Function GetInfoExterneInfo(ByVal ds As TORTERIODataSource, ByVal rkvid As String, ByVal jahr As String) As String

        Try

            Return ""
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Externen Information. ", ex)
            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Only builds and returns the insert statement; the caller has to execute it. Apart from
    ''' liegid and objekt_id, all 31 listed columns, including bs_lagerungsart, start as 'false'. An
    ''' empty string is returned if building the statement fails.
    ''' </summary>
    Public Shared Function GetSQLBrandschutzeintrag(ByVal ds As TORTERIODataSource, ByVal LiegID As String, ByVal ObjID As String) As String

        Try

            Dim sql As String = ""
            sql = "insert into t_brandschutz (liegid,objekt_id,bs_erhebungsbogen,bs_lageplaene,bs_lageplaene_ka,"
            sql &= " bs_beauftr_stv_ka, bs_ordnung , bs_ordnung_ka,bs_plan_aktuell ,bs_plan_aktuell_ka,bs_schulung,bs_schulung_ka,"
            sql &= " bs_schweissbew,bs_maengel_beseitigt, "
            sql &= " BS_Blitzschutz ,BS_GefStoffe,BS_Brandbest,BS_GefStoffe_Genemigung,BS_GefStoffe_DBL,BS_GefStoffe_Radioaktiv,BS_BMA_man,BS_BMA_auto,"
            sql &= " BS_BMA_FWverb, BS_Innenhydranten,BS_Sprinkler,BS_CO2_loesch,BS_BRE , BS_Loeschgruppe ,BS_Werks_FW,  BS_Lager_eig_BA ,"
            sql &= " BS_Verp_Lagerung,BS_BRE_Ausloesung, bs_lagerungsart) values"
            ' Quotes in LiegID and ObjID are doubled so they stay inside their literals.
            sql = sql & "('" & Replace(LiegID, "'", "''") & "','" & Replace(ObjID, "'", "''") & "','false','false','false','false','false','false','false','false','false','false',"
            sql &= "'false','false','false','false','false','false','false','false','false','false',"
            sql &= "'false','false','false','false','false','false','false','false','false','false','false')"

            Return sql
        Catch ex As Exception
            MsgBox("Fehler beim Erstellen des Sqlstatements " & ex.Message, MsgBoxStyle.Critical)
            Return ""

        End Try

    End Function

    Public Shared Function GetNormenEigenkontrollen(ByVal ds As TORTERIODataSource) As DataTable

        Try

            Dim sql As String = "select * from T_Brandschutzbuch_EigenkontrolleNormen order by norm"

            Return ds.RunQuery(sql)
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Normen. ", ex)
            Return Nothing

        End Try

    End Function

    Public Shared Function InsertObergruppe(ByVal ds As TORTERIODataSource, ByVal Obergruppenname As String, ByVal NormRefId As Integer) As Boolean

        Try

            ' Every new upper group gets sortierung 1, so groups share that value until
            ' UpdateObergruppe writes another one.
            Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrolleObergruppen")
            iu.AddDataParameter("Obergruppenname", Obergruppenname)
            iu.AddDataParameter("NormRefID", NormRefId)
            iu.AddDataParameter("sortierung", 1)
            iu.PerformInsert()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen einer Obergruppe " & ex.Message, MsgBoxStyle.Critical)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The row must have the columns obergruppenname, normrefid, sortierung and autoid. A missing
    ''' column throws, which ends in the message box and False.
    ''' </summary>
    Public Shared Function UpdateObergruppe(ByVal ds As TORTERIODataSource, ByVal dr As DataRow) As Boolean

        Try

            Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrolleObergruppen")
            iu.AddDataParameter("Obergruppenname", dr("obergruppenname"))
            iu.AddDataParameter("NormRefID", dr("normrefid"))
            iu.AddDataParameter("sortierung", dr("sortierung"))
            iu.AddWhereParameter("autoid", dr("autoid"))
            iu.PerformUpdate()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen einer Obergruppe " & ex.Message, MsgBoxStyle.Critical)
            Return False

        End Try

    End Function

    Public Shared Function DeleteObergruppe(ByVal ds As TORTERIODataSource, ByVal OgrpID As Integer) As Boolean

        Try

            ' Deletion is allowed only while no self-check row references the group through
            ' obergrpid. Otherwise the user is informed and False is returned.
            Dim sql As String = "select autoid from T_Brandschutzbuch_Eigenkontrolle where obergrpid=" & OgrpID

            If ds.RunQuery(sql).Rows.Count = 0 Then
                Dim sqlDelete As String = "Delete from T_Brandschutzbuch_EigenkontrolleObergruppen where autoid=" & OgrpID
                ds.ExcecuteNonQuery(sqlDelete)
                MsgBox("Daten gelöscht", MsgBoxStyle.Information)
            Else
                MsgBox("Obergruppe kann nicht gelöscht werden, da sie noch zugeordnet ist.", MsgBoxStyle.Information)
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Löschen einer Obergruppe " & ex.Message, MsgBoxStyle.Critical)
            Return False

        End Try

    End Function

    Public Shared Function InsertNorm(ByVal ds As TORTERIODataSource, ByVal Norm As String) As Boolean

        Try

            Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrolleNormen")
            iu.AddDataParameter("norm", Norm)
            ' crdat takes the client clock (Now), unlike InsertMangelRundgang, which uses the
            ' server's getdate().
            iu.AddDataParameter("crdat", Now)
            iu.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
            iu.PerformInsert()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Speichern der Norm " & ex.Message, MsgBoxStyle.Critical)
            Return False

        End Try

    End Function

    Public Shared Function UpdateNorm(ByVal ds As TORTERIODataSource, ByVal dr As DataRow) As Boolean

        Try

            ' Only norm and the change stamp are written, so crdat and cruid keep their insert
            ' values.
            Dim iu As New InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrolleNormen")
            iu.AddDataParameter("norm", dr("norm"))
            iu.AddDataParameter("chdat", Now)
            iu.AddDataParameter("chuid", DRARALIOSecurityProvider.CurrentUser.ID)
            iu.AddWhereParameter("autoid", dr("autoid"))
            iu.PerformUpdate()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Speichern der Norm " & ex.Message, MsgBoxStyle.Critical)
            Return False

        End Try

    End Function

End Class
