' Data-access routines for Eigenkontrolle rows, their Mangel (defect) records and their monthly
' appointments, plus a few Rundgang lookups. GetEigenkontrolleByLiegIDandJahr returns
' Eigenkontrolle rows with twelve ter* columns that count the existing T_FM_TERMINE entries per
' month. SaveTermine reads those same ter* columns back from an edited row. For each month it
' either creates an appointment through SaveTerminePM or removes it through
' FMTerminLayer.DeleteDateValues, unless EigenkontrolleVorhanden finds a recorded entry for that
' month. Every method takes the data source as a parameter and holds no state of its own. Each
' method catches its own exceptions and reports them by message box or log.
Imports PMDataAccessLayer
Imports DRARALIOSecure.DRARALIOSecurityProvider
Imports System.Data.SqlClient
Imports TORTERIO.BLL.PM.Parameters

Partial Public Class Dblayer
    ''' <summary>
    ''' Returns the Eigenkontrolle rows of one rkv_id and year, joined to their Obergruppen row,
    ''' each with twelve per-month appointment counts. A Nothing LiegID or jahr is sent as an empty
    ''' string rather than as DBNull.
    ''' </summary>
    Public Shared Function GetEigenkontrolleByLiegIDandJahr(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal LiegID As String, ByVal jahr As String) As DataTable
        Try
            Dim Query As String = "select * "
            ' Each subquery counts T_FM_TERMINE rows whose ZuID is this row's AutoID, with TerName
            ' 'Brandschutzbuch' and category 'Eigenkontrolle-' plus the month name. That category
            ' text has to match what SaveTerminePM writes ("Eigenkontrolle-" & Monat), including
            ' spelling such as 'Jänner' and 'März'. For example, one January appointment gives
            ' terJan = 1.
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.AutoID = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-Jänner') as terJan " & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-Februar') as terFeb " & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-März') as terMar " & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-April') as terApr" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-Mai') as terMai" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-Juni') as terJun" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-Juli') as terJul" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-August') as terAug" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-September') as terSep" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-Oktober') as terOkt" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-November') as terNov" & vbCrLf
            Query &= ",(select count(tername) from T_FM_TERMINE ter where eigen.autoid = ter.ZuID and ter.TerName = 'Brandschutzbuch' and ter.terKategorie = " & "'Eigenkontrolle-Dezember') as terDez" & vbCrLf
            ' The vbCrLf ending each previous fragment is the only whitespace before "from". The
            ' aliases terApr to terDez have no trailing space, so dropping the line break would
            ' join the alias to the keyword.
            Query &= "from T_Brandschutzbuch_Eigenkontrolle eigen" & vbCrLf
            ' Rows of this result carry the terjan to terdez columns that SaveTermine tests;
            ' DataRow column lookup ignores the case difference (terJan vs terjan).
            Query &= "inner join T_Brandschutzbuch_EigenkontrolleObergruppen grp on OberGrpID = grp.AutoID" & vbCrLf
            Query &= " where rkv_id= @liegid and jahr=@jahr"
            Return ds.RunQuery(Query, New System.Data.Common.DbParameter() {ds.GetNewParameter("@liegid", If(LiegID, String.Empty)), ds.GetNewParameter("@jahr", If(jahr, String.Empty))})
        Catch ex As Exception
            ' On any failure the user sees a message and the caller receives Nothing instead of a
            ' table, so callers must test for Nothing before binding.
            MsgBox("Fehler beim Auslesen der Links" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Instance method, unlike its neighbours. The statement deletes only the
    ''' T_Brandschutzbuch_Eigenkontrolle row, leaving its Mangel rows, date rows and appointments as
    ''' they are. A failure is shown but not reported back to the caller.
    ''' </summary>
    Public Sub DelVorlage(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal EigenkontrolleId As Integer)
        Try
            Dim Query As String = "delete from T_Brandschutzbuch_Eigenkontrolle where autoid=" & EigenkontrolleId
            ds.ExcecuteNonQuery(Query)
        Catch ex As Exception
            MsgBox("Fehler beim Löschen der Vorlage " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the Mangel rows of one Eigenkontrolle and year. Each row gets a document label, a
    ''' document count, the entering user's name and a createAuftrag text. rkvid is used both as a
    ''' parameter value and for its length, so a Nothing rkvid throws at once and ends in the error
    ''' message.
    ''' </summary>
    Public Shared Function GetMangelByEigenkontrolleAndJahr(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal EigenkontrolleID As Integer, ByVal Jahr As String, ByVal rkvid As String) As DataTable
        Try
            Dim Query As String

            ' A document counts for a defect when its CategoryID is 701, its WID is 140, its
            ' RKV_ID starts with rkvid and ends in "-" plus the defect's AutoId. Example: rkvid
            ' "ABC123" (length 6) and AutoId 57 match an RKV_ID "ABC123-x-57" via left(RKV_ID,6)
            ' and like '%-57'. Three such documents give the label 'Dokumente (3)'.
            Query = "select mangel.*,'Dokumente (' + (select convert(nvarchar,COUNT(docid)) from T_DOC_EXT where CategoryID=701 and WID=140 and left(RKV_ID," & rkvid.ToString.Length & ") =@rkvid and rkv_id like '%-' + convert(nvarchar,mangel.AutoId)) + ')'  as dokumente" & vbCrLf
            ' The same subquery again, giving the bare count as text without the label.
            Query &= ",(select convert(nvarchar,COUNT(docid)) from T_DOC_EXT where CategoryID=701 and WID=140 and left(RKV_ID," & rkvid.ToString.Length & ") =@rkvid and rkv_id like '%-' + convert(nvarchar,mangel.AutoId)) as docCnt" & vbCrLf
            ' createAuftrag holds 'Auftrag anlegen' only when the left join found no matching
            ' assignment row, and is empty otherwise. If several assignment rows match one defect,
            ' that defect appears once per match.
            Query &= ",ixuser.name as eingegebenVon,massnahmen,iif(zuw.AuftragID is null, 'Auftrag anlegen', '') createAuftrag " & vbCrLf
            Query &= " from T_Brandschutzbuch_EigenkontrolleMangel mangel " & vbCrLf
            ' The join is limited to assignments whose ASSIGN_TYPE equals the @assigntype value;
            ' the tab characters are only whitespace inside the SQL text.
            Query &= "left join ixuser on mangel.chuid=ixuser.id" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "left join ATV_Auftrag_Zuw_Typed zuw on zuw.ASSIGN_VALUE_INT = mangel.AutoID and zuw.ASSIGN_TYPE = @assigntype" & vbCrLf
            Query &= "where mangel.eigenkontrolleID=" & EigenkontrolleID & " and mangel.jahr=@jahr" & vbCrLf
            Return ds.RunQuery(Query, New System.Data.Common.DbParameter() {ds.GetNewParameter("@assigntype", "Brandschutzeigenkontrollmangel"), ds.GetNewParameter("@rkvid", rkvid), ds.GetNewParameter("@jahr", If(Jahr, String.Empty))})
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Eigenkontrollen. " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Inserts one Mangel with Art fixed to 'Prüfung' and meldedatum set to the database server's
    ''' current time. Each single quote in Jahr and Bemerkung is doubled so it stays inside its SQL
    ''' literal; for example, Tür's is written as 'Tür''s' and stored as Tür's.
    ''' </summary>
    Public Shared Sub InsertMangel(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal EigenkontrolleID As Integer, ByVal Jahr As String, ByVal Bemerkung As String)
        Try
            Dim Query As String = "insert into T_Brandschutzbuch_EigenkontrolleMangel(eigenkontrolleId,jahr,Bemerkung,Art,meldedatum) values("
            Query &= EigenkontrolleID & ",'" & Replace(Jahr, "'", "''") & "','" & Replace(Bemerkung, "'", "''") & "','Prüfung',getdate())"
            ds.ExcecuteNonQuery(Query)
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen eines Mangels" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True whenever the statement ran without an exception, even if no row had that
    ''' autoid. It returns False only after showing the error message. Linked T_DOC_EXT documents
    ''' are not touched.
    ''' </summary>
    Public Shared Function DeleteMangelByAutoid(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal Autoid As Integer) As Boolean
        Try
            Dim Query As String = "delete T_Brandschutzbuch_EigenkontrolleMangel where autoid =" & Autoid
            ds.ExcecuteNonQuery(Query)
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Löschen eines Mangels" & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Walks the twelve ter* flags of one row in calendar order and returns how many months were
    ''' saved. A month flagged 1 or True gets an appointment. An unflagged or DBNull month has its
    ''' appointment values deleted unless a date entry exists for it. Example: Jänner True, Februar
    ''' False with a recorded Februar entry, the rest DBNull without entries: Jänner is saved, one
    ''' message appears for Februar, ten months are deleted, and the result is 1. An exception shows
    ''' a message and yields 0, but months already handled keep their changes.
    ''' </summary>
    Public Shared Function SaveTermine(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal dr As DataRow) As Integer
        Try
            Dim cnt As Integer = 0
            ' The DBNull test comes first so the comparison below only sees real values; a DBNull
            ' month is treated exactly like an unchecked one.
            If Not IsDBNull(dr("terjan")) Then
                ' Accepts 1 from an integer count column and True from a boolean column, so the
                ' row may come straight from the query or after a checkbox edit.
                If dr("terjan") = 1 OrElse dr("terjan") = True Then
                    ' The two-digit MonatPM builds the date string and is converted with CInt for
                    ' the DateTime; the month name builds the appointment category.
                    SaveTerminePM(ds, dr, dr("rkv_id"), "01", "Jänner")
                    cnt += 1
                Else
                    ' A month that already has a recorded entry in
                    ' T_Brandschutzbuch_EigenkontrolleDatum keeps its appointment. Each such month
                    ' shows its own message, so one call can show several.
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "Jänner") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Jänner", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "Jänner") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Jänner", dr("autoid"), dr("rkv_id"))
                End If
            End If
            ' Februar to Dezember repeat the Jänner block with their own column, two-digit month
            ' and month name. The names must match the query's categories and the monat values in
            ' the date table.
            If Not IsDBNull(dr("terfeb")) Then
                If dr("terfeb") = 1 OrElse dr("terfeb") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "02", "Februar")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "Februar") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Februar", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "Februar") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Februar", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("termar")) Then
                If dr("termar") = 1 OrElse dr("termar") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "03", "März")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "März") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-März", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "März") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-März", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("terapr")) Then
                If dr("terapr") = 1 OrElse dr("terapr") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "04", "April")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "April") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-April", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "April") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-April", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("termai")) Then
                If dr("termai") = 1 OrElse dr("termai") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "05", "Mai")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "Mai") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Mai", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "Mai") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Mai", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("terjun")) Then
                If dr("terjun") = 1 OrElse dr("terjun") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "06", "Juni")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "Juni") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Juni", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "Juni") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Juni", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("terjul")) Then
                If dr("terjul") = 1 OrElse dr("terjul") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "07", "Juli")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "Juli") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Juli", dr("autoid"), dr("rkv_id"))
                    End If

                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "Juli") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Juli", dr("autoid"), dr("rkv_id"))
                End If

            End If

            If Not IsDBNull(dr("teraug")) Then
                If dr("teraug") = 1 OrElse dr("teraug") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "08", "August")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "August") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-August", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "August") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-August", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("tersep")) Then
                If dr("tersep") = 1 OrElse dr("tersep") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "09", "September")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "September") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-September", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "September") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-September", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("terokt")) Then
                If dr("terokt") = 1 OrElse dr("terokt") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "10", "Oktober")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "Oktober") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Oktober", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "Oktober") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Oktober", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("ternov")) Then
                If dr("ternov") = 1 OrElse dr("ternov") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "11", "November")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "November") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-November", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "November") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-November", dr("autoid"), dr("rkv_id"))
                End If
            End If

            If Not IsDBNull(dr("terdez")) Then
                If dr("terdez") = 1 OrElse dr("terdez") = True Then
                    SaveTerminePM(ds, dr, dr("rkv_id"), "12", "Dezember")
                    cnt += 1
                Else
                    If EigenkontrolleVorhanden(ds, dr("autoid"), "Dezember") Then
                        MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                    Else
                        TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Dezember", dr("autoid"), dr("rkv_id"))
                    End If
                End If
            Else
                If EigenkontrolleVorhanden(ds, dr("autoid"), "Dezember") Then
                    MsgBox("Monat kann nicht entfernt werden", MsgBoxStyle.Information)
                Else
                    TORTERIO.BLL.FMTerminLayer.DeleteDateValues(ds, "BrandschutzBuch", "Eigenkontrolle-Dezember", dr("autoid"), dr("rkv_id"))
                End If
            End If
            ' cnt counts only months passed to SaveTerminePM, whether or not that call succeeded,
            ' because SaveTerminePM catches its own errors.
            Return cnt
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen eines Mangels" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Function
    ''' <summary>
    ''' Creates the reminder appointment for one month of an Eigenkontrolle row. The date string is
    ''' jahr, the month and "01000000". For example, year YYYY and MonatPM "03" give
    ''' "YYYY0301000000", the same first-of-month midnight that dt is built from below. The email
    ''' recipient comes from GetBsb on the first six characters of RKVID, fed into GetEmailFromPNR.
    ''' </summary>
    Public Shared Sub SaveTerminePM(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal dr As DataRow, ByVal RKVID As String, ByVal MonatPM As String, ByVal Monat As String)
        Try
            Dim terNeu As New Termin(String.Empty, "Brandschutzbuch", "BrandschutzBuch", "Eigenkontrolle-" & Monat, dr("autoid"), RKVID, dr("jahr").ToString & MonatPM & "01000000")
            terNeu.Beschreibung = "Erinnerung an " & dr("inhalt").ToString
            terNeu.Tag = "Brandschutzeigenkontrolle - " & dr("Obergruppenname").ToString
            ' An RKVID shorter than six characters makes Substring throw, and then no appointment
            ' is created or stored.
            Dim bsb As String = TORTERIO.BLL.FMBrandschutz.GetBsb(ds, RKVID.ToString.Substring(0, 6), "")
            terNeu.Email1 = TORTERIO.BLL.FMCommon.GetEmailFromPNR(ds, bsb, False, "")
            ' The appointment event is handled for the current user before the date is stored. If
            ' this call throws, SaveDates is skipped, the error is shown through
            ' LogHandler.ShowError, and the caller still counts the month.
            TORTERIO.BLL.FMTerminLayer.HandleTerminEvent(ds, terNeu, DRARALIOSecurityProvider.CurrentUser.ID)
            ' dr("jahr") is converted to an Integer here, so a year that is not numeric throws and
            ' is handled by the Catch below.
            Dim dt As New DateTime(dr("jahr"), CInt(MonatPM), 1, 0, 0, 0)
            TORTERIO.BLL.FMTerminLayer.SaveDates(ds, "BrandschutzBuch", "Eigenkontrolle-" & Monat, dr("autoid"), RKVID, dt, "BrandschutzBuch", dr("inhalt").ToString)
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(Dblayer), "Fehler beim speichern des Termins " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when at least one date row exists for this Eigenkontrolle and month name. After
    ''' a logged exception it returns False, the Boolean default, which lets SaveTermine go on to
    ''' delete that month's appointment.
    ''' </summary>
    Public Shared Function EigenkontrolleVorhanden(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal Autoid As Integer, ByVal Monat As String) As Boolean
        Try
            ' select * is used only to count rows; the month name is a parameter, and the integer
            ' id is concatenated as digits.
            Dim Query As String = "select * from T_Brandschutzbuch_EigenkontrolleDatum where eigenkontrolleid=" & Autoid & " and monat=@monat"
            If ds.RunQuery(Query, New System.Data.Common.DbParameter() {ds.GetNewParameter("@monat", If(Monat, String.Empty))}).Rows.Count = 0 Then Return False
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Looks at T_Brandschutzbuch_Rundgang rather than the Eigenkontrolle tables, and only at rows
    ''' whose cruid equals UID, so each user gets a separate maximum.
    ''' </summary>
    Public Shared Function GetAktuelleNr(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal UID As Integer) As Integer
        Try
            Dim Query As String = "select max(autoid) as maxid from T_Brandschutzbuch_Rundgang where cruid=@uid"
            ' Returns the highest existing id created by UID, not a reserved next one. With none,
            ' max() is NULL, the conversion throws, a message appears, and the result is 0.
            Return ds.RunQuery(Query, ds.GetNewParameter("@uid", UID)).Rows(0)("maxid")
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Nummer. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Function
    ''' <summary>
    ''' Lists each distinct art of T_Brandschutzbuch_Rundgang in ascending order; rows with a NULL
    ''' art collapse into one entry, which SQL Server sorts first.
    ''' </summary>
    Public Shared Function GetRundgangArten(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource) As DataTable
        Try
            Dim Query As String = "select distinct art from T_Brandschutzbuch_Rundgang order by art"

            Return ds.RunQuery(Query)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Arten. " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the Rundgang rows with the given autoid, as an empty table when none match. On
    ''' failure the error is only logged, with FRundgangedit as the source type and no message box,
    ''' and Nothing is returned.
    ''' </summary>
    Public Shared Function GetRundgangdatenByID(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal RundgangId As Integer) As DataTable
        Try
            Dim Query As String = "select * from T_Brandschutzbuch_Rundgang where autoid=" & RundgangId

            Return ds.RunQuery(Query)
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FRundgangedit), "Fehler beim Auslesen der Rundgangdaten. ", ex)
            Return Nothing
        End Try
    End Function
End Class
