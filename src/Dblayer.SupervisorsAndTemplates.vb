' Shared data-access methods on Dblayer for fire-safety logbook data: norms, supervisor quarter
' entries, check templates with per-month flags, and the links between templates and checks. Most
' methods build SQL text, doubling single quotes in string values and appending integers directly,
' and run it through the TORTERIODataSource passed in. Failures are reported by MsgBox or
' LogHandler and turned into False or Nothing rather than rethrown. The template flow runs in
' order: InsertVorlage creates a template, InsertZuwEigenkontrolleVorlage links checks to it, and
' InsertZuwLiegEigenkontrolle applies it to a grid row by creating a logbook and copying the
' linked checks through InsertEigenkontrollenAusVorlage.
Imports CommonUIControls
Imports TORTERIO
Imports TORTERIO.BLL.FMCommon
Imports TORTERIO.XMLStructure

Partial Public Class Dblayer

    ''' <summary>
    ''' Deletes a norm only when no row in T_Brandschutzbuch_EigenkontrolleObergruppen references it
    ''' through normrefid. A single referencing group is enough to block it: for NormID 5 and one
    ''' group with normrefid 5, a message is shown and the method returns False without deleting. On
    ''' success the confirmation box appears before True is returned.
    ''' </summary>
    Public Shared Function DeleteNorm(ds As TORTERIODataSource, NormID As Integer) As Boolean
        Try
            Dim sql As String = "select autoid from T_Brandschutzbuch_EigenkontrolleObergruppen where normrefid=" & NormID
            If ds.RunQuery(sql).Rows.Count = 0 Then
                sql = "Delete from T_Brandschutzbuch_EigenkontrolleNormen where autoid =" & NormID
                ds.ExcecuteNonQuery(sql)
                MsgBox("Daten gelöscht", MsgBoxStyle.Information)
            Else
                MsgBox("Norm kann nicht gelöscht werden, da sie noch zugeordnet ist.", MsgBoxStyle.Information)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any database error is shown in a critical box and reported as False, so callers
            ' cannot tell a refused delete from a failed one by the return value.
            MsgBox("Fehler beim Löschen der Norm " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the supervisor rows for one rkv_id, year and enum kind, sorted by quartal. The
    ''' creating user's ixuser.name is added as column ident. The left join keeps rows whose cruid
    ''' matches no user, and ident is then null. On error it logs and returns Nothing, so callers
    ''' must test for Nothing before using Rows.
    ''' </summary>
    Public Shared Function GetBSBVorgesetzer(ds As TORTERIODataSource, rkv_id As String, Jahr As String,
                                                Unterscheidung As EnumVorgesetzterUnterscheidung) As DataTable
        Try
            Dim sql As String = "select *,ixuser.name as ident from T_Brandschutzbuch_EigenkontrolleVorgesetzter vor" & vbCrLf
            sql &= "left join ixuser on ixuser.id= vor.cruid" & vbCrLf
            ' Single quotes are doubled so values stay inside their literals; for example a'b is
            ' sent as 'a''b'.
            sql &= " where rkv_id='" & Replace(rkv_id, "'", "''") & "' and jahr='" & Replace(Jahr, "'", "''") & "'" & vbCrLf
            ' The enum is compared through its integer value written as a quoted literal. Nothing
            ' is appended after the closing quote, so the next piece must supply its own
            ' separator.
            sql &= "and unterscheidung='" & CInt(Unterscheidung) & "'"
            ' The leading space keeps "order by" apart from the closing quote of the
            ' unterscheidung value.
            sql &= " order by quartal" & vbCrLf
            Return ds.RunQuery(sql)
        Catch ex As Exception
            LogHandler.ShowError(GetType(Dblayer), "Fehler beim Auslesen für den Vorgesetzten " & ex.Message, ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes only the anmerkung column back, for the row whose autoid matches. dr must contain
    ''' both anmerkung and autoid, as rows from GetBSBVorgesetzer do. A DBNull remark is stored as
    ''' an empty string through ToString. Errors are logged but not rethrown, so the caller gets no
    ''' failure signal.
    ''' </summary>
    Public Shared Sub UpdateBSBVorgesetzterAnmerkung(ds As TORTERIODataSource, dr As DataRow)
        Try
            Dim update As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrolleVorgesetzter")
            update.AddDataParameter("anmerkung", dr("anmerkung").ToString)
            update.AddWhereParameter("autoid", dr("autoid"))
            update.PerformUpdate()

        Catch ex As Exception
            LogHandler.ShowError(GetType(Dblayer), "Fehler beim Speichern der Daten für den Vorgesetzten " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one supervisor entry by autoid. An id that matches no row is not an error and still
    ''' returns True.
    ''' </summary>
    Public Shared Function DeleteVorgesetzterByAutoid(ds As TORTERIODataSource, Autoid As Integer) As Boolean
        Try
            Dim sql As String = "Delete from T_Brandschutzbuch_EigenkontrolleVorgesetzter where autoid=" & Autoid
            ds.ExcecuteNonQuery(sql)
            Return True
        Catch ex As Exception
            LogHandler.ShowError(GetType(Dblayer), "Fehler beim Löschen der Quartale für den Vorgesetzten " & ex.Message, ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes every supervisor entry for this rkv_id and year whose unterscheidung is
    ''' Brandschutzbuch. Entries of other kinds for the same rkv_id and year are kept.
    ''' </summary>
    Public Shared Function DeleteVorgesetzterBrandschutzbuch(ds As TORTERIODataSource, RKV_ID As String,
                                            jahr As String) As Boolean

        Try
            Dim sql As String = "Delete from T_Brandschutzbuch_EigenkontrolleVorgesetzter where rkv_id='" & Replace(RKV_ID, "'", "''") & "' and jahr='" & Replace(jahr, "'", "''") & "'" & vbCrLf
            sql &= "and unterscheidung='" & CInt(EnumVorgesetzterUnterscheidung.Brandschutzbuch) & "'"
            ds.ExcecuteNonQuery(sql)
            Return True
        Catch ex As Exception
            LogHandler.ShowError(GetType(Dblayer), "Fehler beim Löschen der Quittierung für den Vorgesetzten " & ex.Message, ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Inserts one quarter entry, stamped with the current user's ID and the current time. There is
    ''' no existence check, so two calls for the same quarter, rkv_id, year and kind produce two
    ''' rows.
    ''' </summary>
    Public Shared Function InsertVorgesetzterQuartalseintrag(ds As TORTERIODataSource, Quartal As String, RKVID As String,
                                                        Jahr As String,
                                                        Unterscheidung As EnumVorgesetzterUnterscheidung) As Boolean
        Try
            Dim insert As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrolleVorgesetzter")
            insert.AddDataParameter("Quartal", Quartal)
            insert.AddDataParameter("rkv_id", RKVID)
            insert.AddDataParameter("jahr", Jahr)
            insert.AddDataParameter("Unterscheidung", Unterscheidung)
            insert.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
            insert.AddDataParameter("crdat", Now)
            insert.PerformInsert()
            Return True
        Catch ex As Exception
            LogHandler.ShowError(GetType(Dblayer), "Fehler beim Einfügen der Quartale für den Vorgesetzten " & ex.Message, ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Lists the checks stored under rkv_id 'Vorlage' together with their norm and group names. For
    ''' the given template it adds zuw, the number of matching assignment rows, and the month flags
    ''' terjan to terdez. A check not linked to the template gets zuw 0 and null month columns. Each
    ''' month subquery expects at most one assignment per check and template, which
    ''' InsertZuwEigenkontrolleVorlage maintains by checking before it inserts.
    ''' </summary>
    Public Shared Function GetVorlageEigenkontrolle(ds As TORTERIODataSource, VorlagenID As Integer) As DataTable
        Try
            Dim sql As String = ""
            sql &= "select  eigen.autoid,norm.norm,ober.Obergruppenname,eigen.Inhalt,eigen.Zielsetzung,eigen.Hinweis,eigen.KontrolleJahr    " & vbCrLf
            sql &= ",(select count(AutoID) from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as zuw" & vbCrLf
            sql &= ",(select jan from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as terjan" & vbCrLf
            sql &= ",(select feb from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as terfeb" & vbCrLf
            sql &= ",(select mar from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as termar" & vbCrLf
            sql &= ",(select apr from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as terapr" & vbCrLf
            sql &= ",(select mai from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as termai" & vbCrLf
            sql &= ",(select jun from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as terjun" & vbCrLf
            sql &= ",(select jul from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as terjul" & vbCrLf
            sql &= ",(select aug from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as teraug" & vbCrLf
            sql &= ",(select sep from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as tersep" & vbCrLf
            sql &= ",(select okt from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as terokt" & vbCrLf
            sql &= ",(select nov from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as ternov" & vbCrLf
            sql &= ",(select dez from  T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where zuw.EigenkontrollenID=eigen.AutoID  and vorlagenid=" & VorlagenID & ") as terdez" & vbCrLf
            sql &= "from T_Brandschutzbuch_Eigenkontrolle  eigen" & vbCrLf
            sql &= "left join T_Brandschutzbuch_EigenkontrolleObergruppen ober on eigen.OberGrpID = ober.AutoID" & vbCrLf
            sql &= "left join T_Brandschutzbuch_EigenkontrolleNormen norm on ober.NormRefID = norm.AutoID" & vbCrLf
            ' Filtering on norm is not null drops checks whose group is missing or has no norm, so
            ' the two left joins act like inner joins here.
            sql &= "where eigen.rkv_id='Vorlage' and norm is not null" & vbCrLf
            sql &= " order by norm,obergruppenname,inhalt" & vbCrLf
            Return ds.RunQuery(sql)
        Catch ex As Exception
            ' LogError is used here instead of ShowError, so the user sees nothing and the caller
            ' receives Nothing.
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Vorlagen. ", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates a template row with its name, creation time and creating user. Names are not checked
    ''' for uniqueness, so the same name can be inserted twice.
    ''' </summary>
    Public Shared Function InsertVorlage(ds As TORTERIODataSource, Vorlagenname As String) As Boolean
        Try
            Dim insert As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrollenVorlagen")
            insert.AddDataParameter("vorlagenname", Vorlagenname)
            insert.AddDataParameter("crdat", Now)
            insert.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
            insert.PerformInsert()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Speichern der Vorlagenname " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refuses to delete a template while any assignment row still references it, and returns False
    ''' in that case. To remove a template that still has links, call DeleteZuwEigenkontrolleVorlage
    ''' first and then this method.
    ''' </summary>
    Public Shared Function DeleteVorlage(ds As TORTERIODataSource, VorlagenID As Integer) As Boolean
        Try
            Dim sql As String = "select * from T_Brandschutzbuch_EigenkontrollenVorlagenZuw where vorlagenid=" & VorlagenID
            If ds.RunQuery(sql).Rows.Count = 0 Then
                sql = "delete from T_Brandschutzbuch_EigenkontrollenVorlagen where autoid=" & VorlagenID
                ds.ExcecuteNonQuery(sql)
            Else
                MsgBox("Es sind noch Zuweisungen vorhanden." & vbCrLf & "Vorlage wurde nicht gelöscht", MsgBoxStyle.Information)
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Löschen der Vorlage " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    Public Shared Function UpdateVorlage(ds As TORTERIODataSource, VorlagenID As Integer, Vorlagenname As String) As Boolean
        Try
            ' Renames the template, with quotes in the new name doubled. An autoid that matches
            ' nothing still returns True.
            Dim sql As String = "Update T_Brandschutzbuch_EigenkontrollenVorlagen set vorlagenname='" & Replace(Vorlagenname, "'", "''") & "' where autoid=" & VorlagenID
            ds.ExcecuteNonQuery(sql)
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Update der Vorlage " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns all templates sorted by name. On error it logs without showing anything and returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetVorlagennameEigenkontrollen(ds As TORTERIODataSource) As DataTable
        Try
            Dim sql As String = "select * from T_Brandschutzbuch_EigenkontrollenVorlagen order by vorlagenname"
            Return ds.RunQuery(sql)
        Catch ex As Exception
            LogHandler.LogError(GetType(Dblayer), "Fehler beim Auslesen der Vorlagenname. ", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts the link between a template and a check only when that pair is not already present.
    ''' If the pair exists, nothing is written and True is still returned, so changed month flags in
    ''' dr are silently ignored. dr must supply the columns terjan to terdez, as rows from
    ''' GetVorlageEigenkontrolle do.
    ''' </summary>
    Public Shared Function InsertZuwEigenkontrolleVorlage(ds As TORTERIODataSource, VorlagenID As Integer, EigenkontrolleID As Integer, dr As DataRow) As Boolean
        Try
            Dim sql As String = "select * from T_Brandschutzbuch_EigenkontrollenVorlagenZuw" & vbCrLf
            sql &= "where VorlagenID = " & VorlagenID & " And eigenkontrollenID = " & EigenkontrolleID & vbCrLf
            If ds.RunQuery(sql).Rows.Count = 0 Then
                Dim insert As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_EigenkontrollenVorlagenZuw")
                insert.AddDataParameter("VorlagenID", VorlagenID)
                insert.AddDataParameter("EigenkontrollenID", EigenkontrolleID)
                ' The month values are copied as they are, including DBNull for a check that was
                ' not yet linked when the row was read.
                insert.AddDataParameter("jan", dr("terjan"))
                insert.AddDataParameter("feb", dr("terfeb"))
                insert.AddDataParameter("mar", dr("termar"))
                insert.AddDataParameter("apr", dr("terapr"))
                insert.AddDataParameter("mai", dr("termai"))
                insert.AddDataParameter("jun", dr("terjun"))
                insert.AddDataParameter("jul", dr("terjul"))
                insert.AddDataParameter("aug", dr("teraug"))
                insert.AddDataParameter("sep", dr("tersep"))
                insert.AddDataParameter("okt", dr("terokt"))
                insert.AddDataParameter("nov", dr("ternov"))
                insert.AddDataParameter("dez", dr("terdez"))
                insert.AddDataParameter("cruid", DRARALIOSecurityProvider.CurrentUser.ID)
                insert.AddDataParameter("crdat", Now)
                insert.PerformInsert()
            End If
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Speichern der Zuweisung " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes every assignment of the template but leaves the template row itself. Running this
    ''' first is what allows DeleteVorlage to succeed.
    ''' </summary>
    Public Shared Function DeleteZuwEigenkontrolleVorlage(ds As TORTERIODataSource, VorlagenID As Integer) As Boolean
        Try
            Dim sql As String = "delete from T_Brandschutzbuch_EigenkontrollenVorlagenZuw where vorlagenid=" & VorlagenID
            ds.ExcecuteNonQuery(sql)
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Löschen der Zuweisung " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Handles a grid row ticked in colCHK. It derives rkvid from colLiegID and checks whether a
    ''' logbook exists for that rkvid and year. If none exists, it creates one and copies the
    ''' template's checks into it. An unticked row, or one whose logbook already exists, writes
    ''' nothing. The Catch shows the error and returns False.
    ''' </summary>
    Public Shared Function InsertZuwLiegEigenkontrolle(m_ds As TORTERIODataSource, dr As DataGridViewRow, Jahr As String, VorlagenId As Integer) As Boolean
        Try
            If dr.Cells("colCHK").Value = True Then
                Dim rkvid As String = ""
                ' In object-dependent mode, an id containing "-000" is cut to its first six
                ' characters and any other id is kept whole. Otherwise the id is always cut to six
                ' characters. For example, "123456-002" stays whole in object-dependent mode but
                ' becomes "123456" otherwise. An id shorter than six characters makes Substring
                ' throw, and the Catch handles it.
                If TORTERIO.BLL.FMBrandschutz.isBSBObjectDependent() Then
                    If dr.Cells("colLiegID").Value.ToString.Contains("-000") Then rkvid = dr.Cells("colLiegID").Value.ToString.Substring(0, 6) Else rkvid = dr.Cells("colLiegID").Value
                Else
                    rkvid = dr.Cells("colLiegID").Value.ToString.Substring(0, 6)
                End If

                Dim sql As String = ""
                sql = "select * from t_brandschutzbuch where jahr='" & Replace(Jahr, "'", "''") & "' and rkv_id='" & Replace(rkvid, "'", "''") & "'"
                If m_ds.RunQuery(sql).Rows.Count = 0 Then
                    ' Whatever value autoID holds after InsertBrandschutzbuch returns is passed on
                    ' as brandbuchid for every copied check.
                    Dim autoID As Integer = 0
                    InsertBrandschutzbuch(m_ds, rkvid, Jahr, autoID)
                    InsertEigenkontrollenAusVorlage(m_ds, rkvid, Jahr, autoID, VorlagenId)

                End If
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Speichern der Zuweisung " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies the checks assigned to a template, with the template's months, into the logbook brandbuchID of
    ''' rkvid and Jahr, and creates their dates.
    ''' </summary>
    Public Shared Sub InsertEigenkontrollenAusVorlage(m_ds As TORTERIODataSource, rkvid As String, Jahr As String, autoID As Integer, VorlagenId As Integer)
        Dim sql As String
        ' The empty rkv_id and jahr columns exist only so each row can be filled in with the
        ' target values before it is handed to SaveTermine. The month subqueries carry the
        ' template's flags for that check.
        sql = "Select '' as rkv_id,'' as jahr, eigen.obergrpid,eigen.inhalt,eigen.zielsetzung,eigen.hinweis,eigen.kontrollejahr,eigen.zustaendig,eigen.sortierung,eigen.anmerkung,  obergruppenname" & vbCrLf
        sql &= ",(select jan from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as terjan" & vbCrLf
        sql &= ",(select feb from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as terfeb" & vbCrLf
        sql &= ",(select mar from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as termar" & vbCrLf
        sql &= ",(select apr from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as terapr" & vbCrLf
        sql &= ",(select mai from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as termai" & vbCrLf
        sql &= ",(select jun from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as terjun" & vbCrLf
        sql &= ",(select jul from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as terjul" & vbCrLf
        sql &= ",(select aug from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as teraug" & vbCrLf
        sql &= ",(select sep from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as tersep" & vbCrLf
        sql &= ",(select okt from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as terokt" & vbCrLf
        sql &= ",(select nov from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as ternov" & vbCrLf
        sql &= ",(select dez from T_Brandschutzbuch_EigenkontrollenVorlagenZuw zuw where eigen.AutoID=zuw.eigenkontrollenid and vorlagenid=" & VorlagenId & ") as terdez" & vbCrLf
        sql &= " from T_Brandschutzbuch_Eigenkontrolle eigen" & vbCrLf
        sql &= "left join T_Brandschutzbuch_EigenkontrolleObergruppen ogrp on ogrp.autoid = eigen.obergrpid" & vbCrLf
        sql &= " where eigen.autoid in (select EigenkontrollenID from T_Brandschutzbuch_EigenkontrollenVorlagenZuw" & vbCrLf
        sql &= " where vorlagenid=" & VorlagenId & ")"
        ' This method has no Try block, so database errors propagate to the caller, such as the
        ' Catch in InsertZuwLiegEigenkontrolle.
        Dim dt As DataTable = m_ds.RunQuery(sql)
        ' autoid is not selected from the database. It is added in memory so each row can carry
        ' the id of its newly inserted copy into SaveTermine.
        dt.Columns.Add("autoid", GetType(Integer))
        For Each drv As DataRow In dt.Rows
            Dim update As New TORTERIO.BLL.InsertUpateManager(m_ds, "T_Brandschutzbuch_Eigenkontrolle")
            ' The in-memory row is updated to match the inserted values, because SaveTermine reads
            ' from the row, not from the database.
            drv("rkv_id") = rkvid
            drv("jahr") = Jahr
            update.AddDataParameter("rkv_id", rkvid)
            update.AddDataParameter("jahr", Jahr)
            update.AddDataParameter("obergrpid", drv("obergrpid"))
            update.AddDataParameter("brandbuchid", autoID)
            update.AddDataParameter("inhalt", drv("inhalt").ToString)
            update.AddDataParameter("zielsetzung", drv("zielsetzung").ToString)
            update.AddDataParameter("hinweis", drv("hinweis").ToString)
            update.AddDataParameter("kontrollejahr", drv("kontrollejahr").ToString)
            update.AddDataParameter("zustaendig", drv("zustaendig").ToString)
            update.AddDataParameter("sortierung", drv("sortierung").ToString)
            update.AddDataParameter("anmerkung", drv("anmerkung").ToString)
            update.PerformInsert()
            ' The new id is taken as the highest autoid of this logbook, property and year.
            Dim eigenID As Integer = CInt(m_ds.GetValue("select max(autoid) from T_Brandschutzbuch_Eigenkontrolle where rkv_id=@rkv_id and jahr=@jahr and brandbuchid=@brandbuchid",
                                                        m_ds.GetNewParameter("@rkv_id", rkvid), m_ds.GetNewParameter("@jahr", Jahr), m_ds.GetNewParameter("@brandbuchid", autoID)))
            drv("autoid") = eigenID
            ' SaveTermine receives the filled row, including the month flags and the new autoid.
            ' Its integer result then overwrites kontrollejahr of the new check, replacing the
            ' text copied from the source check a few lines above.
            Dim id As Integer = SaveTermine(m_ds, drv)
            Dim SQL3 As String = "update T_Brandschutzbuch_Eigenkontrolle set  kontrollejahr=" & id & " where autoid = " & drv("autoid")
            m_ds.ExcecuteNonQuery(SQL3)
        Next
    End Sub

    ''' <summary>
    ''' Returns documents from t_doc_ext joined to ixDoc for one rkv_id, categoryid and wid, with
    ''' all three compared as quoted strings. Documents with no matching ixDoc row remain, with null
    ''' ix columns. Errors are shown to the user and Nothing is returned.
    ''' </summary>
    Public Shared Function GetBrandschutzplaeneManuell(ds As TORTERIODataSource, RKVID As String, CatID As String,
                                                 WID As String) As DataTable
        Try
            Dim sql As String = "select * from t_doc_ext ext left join ixDoc ix on ext.DocID = ix.ID" & vbCrLf
            sql &= " where rkv_id='" & Replace(RKVID, "'", "''") & "' and categoryid='" & Replace(CatID, "'", "''") & "' and wid='" & Replace(WID, "'", "''") & "'" & vbCrLf
            Return ds.RunQuery(sql)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Daten " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs the statement built by GetSQLBrandschutzeintrag from m_ds, LiegID and OBJID. It runs
    ''' through a second data source, taken from the active project by the DataSource setting. When
    ''' m_ds.OpenConnection returns False, nothing is executed. There is no Catch, so any exception
    ''' reaches the caller.
    ''' </summary>
    Public Shared Sub Brandschutz_Anlegen(ByVal m_ds As TORTERIODataSource, ByVal LiegID As String, ByVal OBJID As String)
        If m_ds.OpenConnection Then

            Dim m_dsMisc As TORTERIODataSource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)

            ' The transaction belongs to m_dsMisc's connection, not m_ds's, so that connection
            ' must already be open; BeginTransaction throws on a closed connection.
            Dim trans As System.Data.Common.DbTransaction = m_dsMisc.Connection.BeginTransaction()

            Dim sTrCmd As System.Data.Common.DbCommand = m_dsMisc.Connection.CreateCommand()

            Dim sSQL As String = GetSQLBrandschutzeintrag(m_ds, LiegID, OBJID)

            sTrCmd.CommandText = sSQL
            ' The command must be enlisted in the transaction explicitly before executing on a
            ' connection with an open transaction.
            sTrCmd.Transaction = trans
            sTrCmd.ExecuteNonQuery()

            ' The commit makes the single statement permanent; until then its effects belong to
            ' the uncommitted transaction.
            trans.Commit()
        End If

    End Sub

End Class
