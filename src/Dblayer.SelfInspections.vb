Imports TORTERIO.PMRuntime.Import
Imports TORTERIO.XMLStructure
Imports GarlaRen.Brandschutz

#Disable Warning BC42105 ' Funktion gibt nicht auf allen Codepfaden einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt nicht auf allen Codepfaden einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt nicht auf allen Codepfaden einen Wert zurück
Partial Public Class Dblayer
    

#Region "EigenkontrollenEingaben"

    ''' <summary>
    ''' Aktualisiert den Datensatz in T_Brandschutzbuch_Eigenkontrolle aufgrund übermittelter Datenzeile
    ''' </summary>
    Public Shared Sub UpdateEigenkontrolleEingaben(ByVal ds As TORTERIODataSource, ByVal dr As DataRow, ByVal UserID As Integer)
        ' Any failure, whether a row value that cannot be converted or an error from the database,
        ' is caught and shown in a message box. The caller gets no exception and cannot tell that
        ' the update did not happen.
        Try
            Dim Zustaendig As String = ""
            ' When the row leaves these columns blank, the year is written as 0 and the
            ' responsible person as an empty string. The stored values are overwritten, not kept.
            Dim Kontrollejahr As Integer = 0

            ' Comparing ToString with the empty string covers both DBNull and empty text, because
            ' DBNull converts to an empty string. Non-numeric text fails the implicit conversion
            ' to Integer and lands in the Catch.
            If dr("kontrollejahr").ToString() <> String.Empty Then
                Kontrollejahr = dr("kontrollejahr")
            End If
            If dr("zustaendig").ToString() <> String.Empty Then
                Zustaendig = dr("zustaendig")
            End If

            ' The month flags are kept as 0 or 1 integers so they can be concatenated directly
            ' into the SQL text.
            Dim Jan As Integer = 0
            Dim Feb As Integer = 0
            Dim Mar As Integer = 0
            Dim Apr As Integer = 0
            Dim Mai As Integer = 0
            Dim Jun As Integer = 0
            Dim Jul As Integer = 0
            Dim Aug As Integer = 0
            Dim Sep As Integer = 0
            Dim Okt As Integer = 0
            Dim Nov As Integer = 0
            Dim Dez As Integer = 0

            ' A month is stored as done only when its tick is set and the matching Ber column is
            ' non-empty. For example, jan = True with berjan empty still stores jan=0.
            ' GetBrandEigenkontrollen puts text into a Ber column only for months with exactly one
            ' appointment, so a tick in any other month is written back as 0.
            If (Not IsDBNull(dr("jan")) AndAlso CBool(dr("jan")) = True AndAlso dr("berjan").ToString() <> String.Empty) Then Jan = 1
            If (Not IsDBNull(dr("feb")) AndAlso CBool(dr("feb")) = True AndAlso dr("berfeb").ToString() <> String.Empty) Then Feb = 1
            If (Not IsDBNull(dr("mar")) AndAlso CBool(dr("mar")) = True AndAlso dr("bermar").ToString() <> String.Empty) Then Mar = 1
            If (Not IsDBNull(dr("apr")) AndAlso CBool(dr("apr")) = True AndAlso dr("berapr").ToString() <> String.Empty) Then Apr = 1
            If (Not IsDBNull(dr("mai")) AndAlso CBool(dr("mai")) = True AndAlso dr("bermai").ToString() <> String.Empty) Then Mai = 1
            If (Not IsDBNull(dr("jun")) AndAlso CBool(dr("jun")) = True AndAlso dr("berjun").ToString() <> String.Empty) Then Jun = 1
            If (Not IsDBNull(dr("jul")) AndAlso CBool(dr("jul")) = True AndAlso dr("berjul").ToString() <> String.Empty) Then Jul = 1
            If (Not IsDBNull(dr("Aug")) AndAlso CBool(dr("aug")) = True AndAlso dr("beraug").ToString() <> String.Empty) Then Aug = 1
            If (Not IsDBNull(dr("Sep")) AndAlso CBool(dr("sep")) = True AndAlso dr("bersep").ToString() <> String.Empty) Then Sep = 1
            If (Not IsDBNull(dr("Okt")) AndAlso CBool(dr("okt")) = True AndAlso dr("berokt").ToString() <> String.Empty) Then Okt = 1
            If (Not IsDBNull(dr("Nov")) AndAlso CBool(dr("nov")) = True AndAlso dr("bernov").ToString() <> String.Empty) Then Nov = 1
            If (Not IsDBNull(dr("Dez")) AndAlso CBool(dr("dez")) = True AndAlso dr("berdez").ToString() <> String.Empty) Then Dez = 1

            ' Single quotes in the free text are doubled so each value stays one SQL string
            ' literal. The integers go in unquoted. The vbCrLf breaks only split the statement
            ' over lines.
            Dim sqlstring As String = "update T_Brandschutzbuch_Eigenkontrolle set  Kontrollejahr=" & Kontrollejahr & ",zustaendig='" & Replace(Zustaendig, "'", "''") & "',jan=" & Jan & ",feb=" & Feb & vbCrLf
            sqlstring &= ",mar=" & Mar & ",apr=" & Apr & ",mai=" & Mai & ",jun=" & Jun & ",jul=" & Jul & ",Aug=" & Aug & ",sep=" & Sep & ",okt=" & Okt & ",nov=" & Nov & ",dez=" & Dez & vbCrLf
            ' chuid records the changing user. chdat comes from getdate(), which uses the database
            ' server's clock, not the client's.
            sqlstring &= ",chuid=" & UserID & ",chdat=getdate(),anmerkung='" + Replace(dr("anmerkung").ToString, "'", "''") + "'"
            ' autoid is read from the row and inserted unquoted, so the row must carry the numeric
            ' key that GetBrandEigenkontrollen returned with select *.
            sqlstring &= " where autoid = " & dr("autoid")

            ds.ExcecuteNonQuery(sqlstring)
        Catch ex As Exception
            ' The message is shown and the method returns normally, so code that runs after this
            ' call proceeds as if the update succeeded.
            MsgBox("Fehler beim Update der Eigenkontrollen" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Sämtliche Eigenkontrollen für Brandschutzbuch auslesen
    ''' </summary>
    Public Shared Function GetBrandEigenkontrollen(ByVal ds As TORTERIODataSource, ByVal BrandBuchId As Integer, ByVal jahr As String, _
                                                   ByVal OGrpID As Integer, ByVal RkvID As String, ByVal NormID As Integer, ByVal chkEinschraenkungMonat As Boolean, ByVal MonatBeginn As Integer, ByVal MonatEnde As Integer) As DataTable
        ' Errors here also end in a message box, after which the function returns Nothing. Callers
        ' must check for Nothing before using the table.
        Try
            ' The setting is read as text with the default "False" and later passed to CBool. Text
            ' that CBool cannot convert raises inside the Try, so the function returns Nothing.
            Dim NormenSortieren As String = TORTERIO.PropertyService.Get(Of String)("RKVView.Brandschutzmanagement.EigenkontrolleSort", "False")
            Dim sqlstring As String = ""
            ' The first query lists, for the given RKV id, each fire compartment together with
            ' each PNR that dbo.spSplitString yields from its pnrs column when split on ';'.
            ' distinct drops repeated pairs.
            sqlstring &= " select distinct split.PNR,brandabschnitt,RKVID" & vbCrLf
            sqlstring &= "from t_brandschutzbuch_brandabschnitt" & vbCrLf
            sqlstring &= " cross apply dbo.spSplitString(pnrs,';') as split" & vbCrLf
            sqlstring &= " where rkvid='" & Replace(RkvID, "'", "''") & "' " & vbCrLf

            Dim dsBrandabschnitt As DataTable
            dsBrandabschnitt = ds.RunQuery(sqlstring)
            ' Maps each PNR to every compartment it appears in, joined by ';'. For example, the
            ' rows (0001, A) and (0001, B) give "0001" -> "A;B".
            Dim abschnitte As New Dictionary(Of String, String)


            For Each dr As DataRow In dsBrandabschnitt.Rows
                If abschnitte.ContainsKey(dr("pnr")) Then
                    Dim dd = abschnitte(dr("pnr"))
                    abschnitte(dr("pnr")) = dd & ";" & dr("brandabschnitt")
                Else
                    abschnitte.Add(dr("pnr"), dr("brandabschnitt"))
                End If
            Next
            ' The second query returns one row per self-inspection for the given year and RKV id.
            ' Each row carries its defect counts, monthly appointment markers, assigned persons
            ' and an empty compartment column.
            Dim sqlstringEK As String = ""
            'Abfrage der Eigenkontrollen mit dazugehörigem Mangel
            sqlstringEK &= "select *,'Protokoll'  as mangel,norm.norm as normtext," & vbCrLf
            ' These three correlated counts run over each inspection's defect records. The first
            ' counts all records, the second only those with a non-zero IsMangel (NULL counts as
            ' 0), and the third only those also marked Behoben = 1. For example, records with
            ' IsMangel 0, 1, 1, where only the last has Behoben = 1, give 3, 2 and 1.
            sqlstringEK &= "(select COUNT(autoid) from T_Brandschutzbuch_EigenkontrolleMangel where eigen.AutoID = T_Brandschutzbuch_EigenkontrolleMangel.EigenkontrolleID) as protokollcnt," & vbCrLf
            sqlstringEK &= "(select COUNT(autoid) from T_Brandschutzbuch_EigenkontrolleMangel where eigen.AutoID = T_Brandschutzbuch_EigenkontrolleMangel.EigenkontrolleID and isnull(IsMangel,0) <> 0) as mangelcnt," & vbCrLf
            sqlstringEK &= "(select COUNT(autoid) from T_Brandschutzbuch_EigenkontrolleMangel where eigen.AutoID = T_Brandschutzbuch_EigenkontrolleMangel.EigenkontrolleID and Behoben=1  and isnull(IsMangel,0) <> 0 ) as mangelcntbehoben " & vbCrLf

            ' A Ber column holds 'Brandschutzbuch' only when the pivot counted exactly one
            ' appointment for that month. For no appointment, or for two or more, it is NULL.
            sqlstringEK &= ",case when pv.[Eigenkontrolle-Jänner]=1 then 'Brandschutzbuch' else NULL end as BerJan," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-Februar]=1 then 'Brandschutzbuch' else NULL end as BerFeb," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-März]=1 then 'Brandschutzbuch' else NULL end as BerMar," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-April]=1 then 'Brandschutzbuch' else NULL end as BerApr," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-Mai]=1 then 'Brandschutzbuch' else NULL end as BerMai," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-Juni]=1 then 'Brandschutzbuch' else NULL end as BerJun," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-Juli]=1 then 'Brandschutzbuch' else NULL end as BerJul," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-August]=1 then 'Brandschutzbuch' else NULL end as BerAug," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-September]=1 then 'Brandschutzbuch' else NULL end as BerSep," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-Oktober]=1 then 'Brandschutzbuch' else NULL end as BerOkt," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-November]=1 then 'Brandschutzbuch' else NULL end as BerNov," & vbCrLf
            sqlstringEK &= "case when pv.[Eigenkontrolle-Dezember]=1 then 'Brandschutzbuch' else NULL end as BerDez," & vbCrLf
            ' FOR XML PATH('') combined with [text()] concatenates the inspection's person numbers
            ' into one string with a trailing ';', such as "0001;0002;". With no assigned persons
            ' the subquery yields NULL.
            sqlstringEK &= "(select pnr+ ';' as [text()] from t_brandschutzbuch_eigenkontrollePerson zuwP where zuwp.eigenkontrolleid = eigen.autoid FOR XML path('') ) as pnrs" & vbCrLf
            ' Builds the same kind of ';'-terminated list, but from the IDENT values of the
            ' assigned persons in T_FMS_Person.
            sqlstringEK &= ",(select pers.IDENT+ ';' as [text()] from t_brandschutzbuch_eigenkontrollePerson zuwP	left join T_FMS_Person pers on pers.PNR = zuwP.PNR where zuwp.eigenkontrolleid = eigen.autoid FOR XML path('') ) as idents"
            ' This empty placeholder gives the result table a BrandAbschnitt column that the loop
            ' below can fill.
            sqlstringEK &= ",'' as BrandAbschnitt" & vbCrLf
            sqlstringEK &= " from T_Brandschutzbuch_Eigenkontrolle eigen" & vbCrLf
            ' The left joins keep inspections that have no group or norm. For those rows normtext
            ' is NULL.
            sqlstringEK &= " left join T_Brandschutzbuch_EigenkontrolleObergruppen ogrp on ogrp.autoid=eigen.OberGrpID" & vbCrLf
            sqlstringEK &= " left join T_Brandschutzbuch_EigenkontrolleNormen norm on norm.AutoID = ogrp.NormRefID" & vbCrLf
            sqlstringEK &= "left join" & vbCrLf
            sqlstringEK &= "(" & vbCrLf
            sqlstringEK &= "select * from " & vbCrLf
            sqlstringEK &= "(" & vbCrLf
            ' Selects the appointments named 'Brandschutzbuch' whose category starts with
            ' 'Eigenkontrolle-' and whose ZuIDText equals the RKV id. zuid links each appointment
            ' to an inspection autoid.
            sqlstringEK &= "	select zuid as ekid,TerKategorie as kat" & vbCrLf
            sqlstringEK &= "	from T_FM_TERMINE as t " & vbCrLf
            sqlstringEK &= "	where TerName = 'Brandschutzbuch' and terKategorie like 'Eigenkontrolle-%'  and ZuIDText ='" & Replace(RkvID, "'", "''") & "' " & vbCrLf
            sqlstringEK &= ") as t" & vbCrLf
            ' The pivot turns the appointments into one row per ekid, with a count for each of the
            ' twelve listed category names. Categories spelled differently from these twelve are
            ' not counted.
            sqlstringEK &= "pivot (count(kat) for kat in ([Eigenkontrolle-Jänner],[Eigenkontrolle-Februar],[Eigenkontrolle-März],[Eigenkontrolle-April],[Eigenkontrolle-Mai],[Eigenkontrolle-Juni]," & vbCrLf
            sqlstringEK &= "[Eigenkontrolle-Juli],[Eigenkontrolle-August],[Eigenkontrolle-September],[Eigenkontrolle-Oktober],[Eigenkontrolle-November],[Eigenkontrolle-Dezember])) as shit" & vbCrLf
            ' Because this is a left join, inspections without appointments still appear, with
            ' NULL month counts, so all their Ber columns are NULL.
            sqlstringEK &= ") as pv on eigen.AutoID = pv.ekid" & vbCrLf
            ' The year is compared as a quoted string literal.
            sqlstringEK &= "where  eigen.jahr='" & Replace(jahr, "'", "''") & "'" & vbCrLf
            sqlstringEK &= " and rkv_id='" & Replace(RkvID, "'", "''") & "'" & vbCrLf

            ' -1 means that no group filter is applied. The same holds for NormID below.
            If OGrpID <> -1 Then
                sqlstringEK &= " and obergrpid=" & OGrpID & vbCrLf
            End If
            If NormID <> -1 Then
                sqlstringEK &= " and normrefid=" & NormID & vbCrLf
            End If
            ' When the setting is true, the rows are ordered only by the inspection's own
            ' sortierung. Otherwise they are grouped by norm text and then by group order.
            If CBool(NormenSortieren) Then
                sqlstringEK &= " order by eigen.sortierung"
            Else
                sqlstringEK &= " order by norm.norm,ogrp.Sortierung,eigen.sortierung"
            End If


            Dim dsEK As DataTable
            dsEK = ds.RunQuery(sqlstringEK)

            ' For each inspection, every PNR in pnrs is looked up, and each distinct compartment
            ' string found is added once. Duplicates are removed per whole string, so 0001 ->
            ' "A;B" and 0002 -> "B" give "A;B;B".
            For Each dr As DataRow In dsEK.Rows
                Dim teile As New List(Of String)
                ' A NULL pnrs becomes "" and splits into a single empty entry. The trailing ';' of
                ' a filled list also yields an empty entry. Neither entry finds a key.
                For Each pnr As String In dr("pnrs").ToString.Split(";"c)
                    If abschnitte.ContainsKey(pnr) AndAlso Not teile.Contains(abschnitte(pnr)) Then
                        teile.Add(abschnitte(pnr))
                    End If
                Next
                ' Rows without any matching PNR keep the empty string that the query returned.
                If teile.Count > 0 Then
                    dr("BrandAbschnitt") = String.Join(";", teile.ToArray())
                End If
            Next
            ' The month restriction runs after the compartments are filled.
            ' GetFilterStringFuerEigenkontrollen builds the DataView RowFilter expression from
            ' MonatBeginn and MonatEnde.
            If chkEinschraenkungMonat Then
                Dim Vfilter As String = GetFilterStringFuerEigenkontrollen(MonatBeginn, MonatEnde, 1, "View")
                Dim dv As DataView = dsEK.DefaultView
                dv.RowFilter = Vfilter
                ' ToTable copies only the rows that pass the filter into a new table.
                ' AcceptChanges then marks those copied rows as unchanged.
                dsEK = dv.ToTable
                dsEK.AcceptChanges()
            End If
            Return dsEK
        Catch ex As Exception
            ' The message mentions links, although the error comes from reading self-inspections.
            ' The function then returns Nothing.
            MsgBox("Fehler beim Auslesen der Links" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other methods, this one has no Try, so database errors reach the caller. The
    ''' search covers all RKV ids and years, narrowed only by sqlFilter.
    ''' </summary>
    Public Shared Function GetEigenkontrolleSearch(ByVal ds As TORTERIODataSource, Optional ByVal sqlFilter As String = "", Optional ByVal sqlParameters As System.Data.Common.DbParameter() = Nothing) As DataTable
        Dim sqlstring As String = "select *,'Protokoll'  as mangel,norm.norm as normtext," & vbCrLf
        sqlstring &= "(select COUNT(autoid) from T_Brandschutzbuch_EigenkontrolleMangel where eigen.AutoID = T_Brandschutzbuch_EigenkontrolleMangel.EigenkontrolleID) as protokollcnt," & vbCrLf
        sqlstring &= "(select COUNT(autoid) from T_Brandschutzbuch_EigenkontrolleMangel where eigen.AutoID = T_Brandschutzbuch_EigenkontrolleMangel.EigenkontrolleID and isnull(IsMangel,0) <> 0) as mangelcnt," & vbCrLf
        sqlstring &= "(select COUNT(autoid) from T_Brandschutzbuch_EigenkontrolleMangel where eigen.AutoID = T_Brandschutzbuch_EigenkontrolleMangel.EigenkontrolleID and Behoben=1  and isnull(IsMangel,0) <> 0 ) as mangelcntbehoben " & vbCrLf
        ' Here the month markers are the integers 1 or 0 instead of text or NULL, which the
        ' conditions below test directly.
        sqlstring &= ",case when pv.[Eigenkontrolle-Jänner]=1 then 1 else 0 end as BerJan," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-Februar]=1 then 1 else 0 end as BerFeb," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-März]=1 then 1 else 0 end as BerMar," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-April]=1 then 1 else 0 end as BerApr," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-Mai]=1 then 1 else 0 end as BerMai," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-Juni]=1 then 1 else 0 end as BerJun," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-Juli]=1 then 1 else 0 end as BerJul," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-August]=1 then 1 else 0 end as BerAug," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-September]=1 then 1 else 0 end as BerSep," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-Oktober]=1 then 1 else 0 end as BerOkt," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-November]=1 then 1 else 0 end as BerNov," & vbCrLf
        sqlstring &= "case when pv.[Eigenkontrolle-Dezember]=1 then 1 else 0 end as BerDez," & vbCrLf
        sqlstring &= "(select pnr+ ';' as [text()] from t_brandschutzbuch_eigenkontrollePerson zuwP where zuwp.eigenkontrolleid = eigen.autoid FOR XML path('') ) as pnrs" & vbCrLf
        sqlstring &= ",(select pers.IDENT+ ';' as [text()] from t_brandschutzbuch_eigenkontrollePerson zuwP	left join T_FMS_Person pers on pers.PNR = zuwP.PNR where zuwp.eigenkontrolleid = eigen.autoid FOR XML path('') ) as idents" & vbCrLf
        sqlstring &= ",'' as BrandAbschnitt" & vbCrLf
        sqlstring &= "" & vbCrLf
        sqlstring &= "," & vbCrLf
        ' Ueberfaellig is 1 when some month has exactly one appointment, no tick, and has already
        ' ended. A month has ended when the year is earlier than the current year, or is the
        ' current year with the current month later than it. For example, in June of the same year
        ' an unticked March counts, but an unticked July does not. December therefore counts only
        ' for earlier years.
        sqlstring &= "case when (((pv.[Eigenkontrolle-Jänner]    = 1 and isnull(jan,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 1 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Februar]   = 1 and isnull(feb,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 2 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-März]      = 1 and isnull(Mar,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 3 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-April]     = 1 and isnull(Apr,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 4 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Mai]       = 1 and isnull(Mai,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 5 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Juni]      = 1 and isnull(Jun,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 6 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Juli]      = 1 and isnull(Jul,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 7 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-August]    = 1 and isnull(Aug,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 8 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-September] = 1 and isnull(Sep,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 9 ))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Oktober]   = 1 and isnull(Okt,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 10))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-November]  = 1 and isnull(Nov,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 11))) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Dezember]  = 1 and isnull(Dez,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 12)))) then 1 else 0 end as Ueberfaellig" & vbCrLf
        sqlstring &= "" & vbCrLf
        sqlstring &= "," & vbCrLf
        ' offen is 1 when any month with exactly one appointment lacks a tick, whatever the date.
        sqlstring &= "case when (((pv.[Eigenkontrolle-Jänner]    = 1 and isnull(jan,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Februar]   = 1 and isnull(feb,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-März]      = 1 and isnull(Mar,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-April]     = 1 and isnull(Apr,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Mai]       = 1 and isnull(Mai,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Juni]      = 1 and isnull(Jun,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Juli]      = 1 and isnull(Jul,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-August]    = 1 and isnull(Aug,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-September] = 1 and isnull(Sep,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Oktober]   = 1 and isnull(Okt,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-November]  = 1 and isnull(Nov,0) = 0)) or" & vbCrLf
        sqlstring &= "           ((pv.[Eigenkontrolle-Dezember]  = 1 and isnull(Dez,0) = 0))) then 1 else 0 end as offen" & vbCrLf
        sqlstring &= "" & vbCrLf
        sqlstring &= "," & vbCrLf
        ' SortDate is the month-end date, as 'yyyy-mm-dd' text, of the first month that has an
        ' appointment but no tick. CASE takes the first matching WHEN, so earlier months win. For
        ' example, unticked March and May in 2023 give '2023-03-31'.
        sqlstring &= "(case when (pv.[Eigenkontrolle-Jänner]  = 1 and isnull(jan,0) = 0) then convert(nvarchar,JAHR) + '-' + '01-31'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-Februar]   = 1 and isnull(feb,0) = 0) then convert(nvarchar,JAHR) + '-' + '02-28'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-März]      = 1 and isnull(Mar,0) = 0) then convert(nvarchar,JAHR) + '-' + '03-31'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-April]     = 1 and isnull(Apr,0) = 0) then convert(nvarchar,JAHR) + '-' + '04-30'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-Mai]       = 1 and isnull(Mai,0) = 0) then convert(nvarchar,JAHR) + '-' + '05-31'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-Juni]      = 1 and isnull(Jun,0) = 0) then convert(nvarchar,JAHR) + '-' + '06-30'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-Juli]      = 1 and isnull(Jul,0) = 0) then convert(nvarchar,JAHR) + '-' + '07-31'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-August]    = 1 and isnull(Aug,0) = 0) then convert(nvarchar,JAHR) + '-' + '08-31'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-September] = 1 and isnull(Sep,0) = 0) then convert(nvarchar,JAHR) + '-' + '09-30'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-Oktober]   = 1 and isnull(Okt,0) = 0) then convert(nvarchar,JAHR) + '-' + '10-31'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-November]  = 1 and isnull(Nov,0) = 0) then convert(nvarchar,JAHR) + '-' + '11-30'" & vbCrLf
        sqlstring &= "when (pv.[Eigenkontrolle-Dezember]  = 1 and isnull(Dez,0) = 0) then convert(nvarchar,JAHR) + '-' + '12-31'" & vbCrLf
        sqlstring &= "else null" & vbCrLf
        sqlstring &= "end) as SortDate" & vbCrLf
        sqlstring &= "" & vbCrLf
        sqlstring &= " from T_Brandschutzbuch_Eigenkontrolle eigen" & vbCrLf
        sqlstring &= " left join T_Brandschutzbuch_EigenkontrolleObergruppen ogrp on ogrp.autoid=eigen.OberGrpID" & vbCrLf
        sqlstring &= " left join T_Brandschutzbuch_EigenkontrolleNormen norm on norm.AutoID = ogrp.NormRefID" & vbCrLf
        sqlstring &= vbCrLf
        sqlstring &= "" & vbCrLf
        ' The RKV id is read by position. The first six characters are matched to LIEGID, and
        ' characters 8 to 10 to OBJID within that same property.
        sqlstring &= "left join T_LIEGENSCHAFT as lig on lig.LIEGID = left(eigen.rkv_id,6) " & vbCrLf
        sqlstring &= "left join T_OBJEKT as obj on  obj.OBJID = substring(eigen.rkv_id,8,3) and lig.LIEGID = obj.LIEGID" & vbCrLf
        sqlstring &= "" & vbCrLf
        sqlstring &= "" & vbCrLf
        sqlstring &= "left join" & vbCrLf
        sqlstring &= "(" & vbCrLf
        sqlstring &= "select * from " & vbCrLf
        sqlstring &= "(" & vbCrLf
        sqlstring &= "	select zuid as ekid,TerKategorie as kat,ZuIDText " & vbCrLf
        sqlstring &= "	from T_FM_TERMINE as t" & vbCrLf
        ' This subquery covers the appointments of all RKV ids. They are matched to the
        ' inspection's rkv_id in the join condition below.
        sqlstring &= "	where TerName = 'Brandschutzbuch' and terKategorie like 'Eigenkontrolle-%'  --and ZuIDText = eigen.rkv_id " & vbCrLf
        sqlstring &= ") as t" & vbCrLf
        sqlstring &= "pivot (count(kat) for kat in ([Eigenkontrolle-Jänner],[Eigenkontrolle-Februar],[Eigenkontrolle-März],[Eigenkontrolle-April],[Eigenkontrolle-Mai],[Eigenkontrolle-Juni]," & vbCrLf
        sqlstring &= "[Eigenkontrolle-Juli],[Eigenkontrolle-August],[Eigenkontrolle-September],[Eigenkontrolle-Oktober],[Eigenkontrolle-November],[Eigenkontrolle-Dezember])) as shit" & vbCrLf
        ' ZuIDText passes through the pivot as a grouping column. This lets the join require both
        ' the matching inspection id and the matching RKV id.
        sqlstring &= ") as pv on eigen.AutoID = pv.ekid and pv.ZuIDText = eigen.rkv_id " & vbCrLf
        ' Rows with the RKV_ID 'VORLAGE' are always excluded, whatever filter is passed.
        sqlstring &= "WHERE RKV_ID <> 'VORLAGE'" & vbCrLf
        ' sqlFilter is inserted as raw SQL after And. Its placeholders must match the
        ' sqlParameters array, which is handed to RunQuery unchanged.
        If sqlFilter <> String.Empty Then
            sqlstring &= "And " & sqlFilter & vbCrLf
        End If
        ' The ordering names unqualified columns such as Wirtschaftskoerper and Obergruppenname.
        ' Each must exist in exactly one of the joined tables, or the query fails.
        sqlstring &= "order by Wirtschaftskoerper,Jahr,norm.norm,Obergruppenname,ogrp.Sortierung,eigen.sortierung" & vbCrLf

        Return ds.RunQuery(sqlstring, sqlParameters)
    End Function

    ''' <summary>
    ''' True when the PNR stands in the list as a whole entry, not adjoined by further letters or
    ''' digits: "0002" is in "0001;0002;" but not in "00021;".
    ''' </summary>
    Public Shared Function ContainsPnr(ByVal pnrs As String, ByVal pnr As String) As Boolean
        ' The lookarounds reject a match that has an ASCII letter or digit directly before or
        ' after it. Regex.Escape makes characters in pnr match literally. Characters outside that
        ' class count as boundaries, so "0002" is found in "X-0002;" and in "Ä0002".
        Return System.Text.RegularExpressions.Regex.IsMatch(pnrs, "(?<![0-9A-Za-z])" & System.Text.RegularExpressions.Regex.Escape(pnr) & "(?![0-9A-Za-z])")
    End Function

    ''' <summary>
    ''' Returns the distinct years stored for the id passed as LiegID, which is compared against
    ''' rkv_id. No order is requested, so the order of the years is not defined.
    ''' </summary>
    Public Shared Function GetJahrEigenkontrolle(ByVal ds As TORTERIODataSource, ByVal LiegID As String) As DataTable
        Try
            Dim sqlstring As String = "Select distinct jahr from T_Brandschutzbuch_Eigenkontrolle where rkv_id='" & Replace(LiegID, "'", "''") & "'"
            Return ds.RunQuery(sqlstring)

        Catch ex As Exception
            ' Errors are shown in a message box and Nothing is returned, so callers must test the
            ' result before binding it.
            MsgBox("Fehler beim Auslesen der Eigenkontrollen. " + ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
#End Region
End Class
#Enable Warning BC42105 ' Funktion gibt nicht auf allen Codepfaden einen Wert zurück
#Enable Warning BC42105 ' Funktion gibt nicht auf allen Codepfaden einen Wert zurück
#Enable Warning BC42105 ' Funktion gibt nicht auf allen Codepfaden einen Wert zurück
