' Shared data-access helpers of the partial Dblayer class for the Brandschutzbuch module, built
' around a TORTERIODataSource passed into each call. They fill report parameters with the current
' user's phone and e-mail, carry open defects from one inspection round into the next, build month
' filter strings, flag whether a monthly check exists, load up to four preview images per defect,
' and maintain event-book dates, acceptances, sign-off flags, persons and templates. Most methods
' either compose SQL text for ds.RunQuery or ds.ExcecuteNonQuery, or fill an InsertUpateManager
' with column values and then call PerformInsert or PerformUpdate. Audit columns take the ID of
' DRARALIOSecurityProvider.CurrentUser. Most methods catch their own exceptions and log or show
' them, then return False or Nothing; the three image loaders have no handler.
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports PlugInLib.Common
Imports System.Drawing.Imaging
Imports TORTERIO.BLL.DRARALIO
Imports CommonLibrary

'.NET 
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Imports DRARALIOSecure
Imports System.Linq

Partial Public Class Dblayer

    ''' <summary>
    ''' Looks up the current user by PNR and always adds the same four parameters to the report
    ''' form: Telnr, TelnrVisible, Email and EmailVisible. When no user row exists, or a value is
    ''' empty, the text is empty and the visibility flag is False, so the report still receives
    ''' every parameter it expects. Only the first returned row is used. If an exception occurs, any
    ''' parameters added before it stay on the form and the error is shown through ShowError.
    ''' </summary>
    Public Shared Sub LoadParameterReportEmailTel(ds As TORTERIO.XMLStructure.TORTERIODataSource, tRepform As DRARALIO.FReports)
        Try
            Dim dtUser As DataTable = FMCommon.GetMitarbeiterDaten(ds, DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.PNR)
            If dtUser.Rows.Count > 0 Then
                Dim drUser As DataRow = dtUser.Rows(0)
                ' The phone text is hauptnrbez, then a space, then klappe. For example, hauptnrbez
                ' "100" and klappe "25" give "100 25". An empty klappe hides the phone line, even
                ' when hauptnrbez is set.
                If drUser("klappe").ToString <> String.Empty Then
                    tRepform.ReportParameters.Add(New ReportParameter("Telnr", dtUser.Rows(0).Item("hauptnrbez").ToString() + " " + dtUser.Rows(0).Item("klappe").ToString()))
                    tRepform.ReportParameters.Add(New ReportParameter("TelnrVisible", True))
                Else
                    tRepform.ReportParameters.Add(New ReportParameter("Telnr", ""))
                    tRepform.ReportParameters.Add(New ReportParameter("TelnrVisible", False))
                End If
                If drUser("email").ToString <> String.Empty Then
                    tRepform.ReportParameters.Add(New ReportParameter("Email", dtUser.Rows(0).Item("email").ToString()))
                    tRepform.ReportParameters.Add(New ReportParameter("EmailVisible", True))
                Else
                    tRepform.ReportParameters.Add(New ReportParameter("Email", ""))
                    tRepform.ReportParameters.Add(New ReportParameter("EmailVisible", False))
                End If
            Else
                ' No matching user row, so all four parameters are added as empty or hidden.
                tRepform.ReportParameters.Add(New ReportParameter("Telnr", ""))
                tRepform.ReportParameters.Add(New ReportParameter("Email", ""))
                tRepform.ReportParameters.Add(New ReportParameter("TelnrVisible", False))
                tRepform.ReportParameters.Add(New ReportParameter("EmailVisible", False))
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(Dblayer), "Fehler beim Setzen der Parameter " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Links each still-open defect of round VonRundgangID to round NachRundgangID by inserting one
    ''' row into T_Brandschutzbuch_RundgangMangelUebernahme per defect, stamped with the current
    ''' user and time. It returns True even when no open defect is found. On an error it logs
    ''' without showing anything and returns False, and rows inserted before the failure remain.
    ''' </summary>
    Public Shared Function InsertRundgangMitMangel(ds As TORTERIO.XMLStructure.TORTERIODataSource, _
                                NachRundgangID As Integer, VonRundgangID As Integer, RkvID As String) As Boolean
        Try
            ' A defect counts as open when behoben is 0 or NULL. The first branch takes defects
            ' recorded directly on the source round.
            Dim sql As String = "select * from T_Brandschutzbuch_RundgangMangel where refidrundgang=" & VonRundgangID & " and (behoben=0 or behoben is null)" & vbCrLf
            sql &= "union " & vbCrLf
            ' The second branch takes defects that were themselves carried into the source round,
            ' so an unresolved defect keeps moving forward round after round. UNION drops
            ' duplicate rows, so a defect found through both branches is linked only once.
            sql &= "select * from T_Brandschutzbuch_RundgangMangel where autoid in (select mangelid from T_Brandschutzbuch_RundgangMangelUebernahme where nachrundgangid=" & VonRundgangID & ") and (behoben=0 or behoben is null) "
            Dim dt As DataTable = ds.RunQuery(sql)
            For Each dr As DataRow In dt.Rows
                ' A fresh manager is created for each defect, so the parameters of one insert
                ' never mix with those of the next.
                Dim em As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_RundgangMangelUebernahme")
                em.AddDataParameter("VonRundgangID", VonRundgangID)
                em.AddDataParameter("NachRundgangID", NachRundgangID)
                em.AddDataParameter("MangelId", dr("autoid"))
                em.AddDataParameter("CRUID", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
                em.AddDataParameter("CRDAT", Now)
                em.PerformInsert()
            Next
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Einfügen eines Rundgang. ", ex)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Builds two parallel filter fragments over the month numbers Von to Bis. The table form tests
    ''' ter&lt;Month&gt;.Bereich and the view form tests Ber&lt;Month&gt;. TableOrView, compared
    ''' case-insensitively, picks which one is returned. Month numbers outside 1 to 12 add nothing.
    ''' When Von is greater than Bis, the loop does not run.
    ''' </summary>
    Public Shared Function GetFilterStringFuerEigenkontrollen(Von As Integer, Bis As Integer, AndORBeginn As Integer, TableOrView As String)
        Try
            Dim suchfilter As String = ""
            ' With AndORBeginn = 1, "1=2" is a false seed, so a view filter with no months matches
            ' nothing, and the first month is joined by " or ", so only the month terms decide the
            ' result. With AndORBeginn = 0 both filters open a parenthesis after " and ".
            Dim suchfilterView As String = If(AndORBeginn = 0, "", "1=2 ")
            ' A working copy of the flag is used here. After the first month it becomes 1, so
            ' every later month is joined with " or ". The untouched parameter AndORBeginn is
            ' still needed at the end to decide the view filter's closing parenthesis.
            Dim ANDORBegin As Integer = AndORBeginn
            ' Example with AndORBeginn = 0, Von = 1 and Bis = 2. The table result is " and
            ' (terJan.Bereich = 'Brandschutzbuch' or terFeb.Bereich = 'Brandschutzbuch')". The
            ' view result is " and (BerJan = 'Brandschutzbuch' or berFeb = 'Brandschutzbuch')".
            For i = Von To Bis
                If i = 1 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terJan.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerJan = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 2 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terFeb.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "berFeb = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 3 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terMar.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerMar = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 4 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terApr.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerApr = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 5 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terMai.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerMai = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 6 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terJun.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerJun = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 7 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terJul.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerJul = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 8 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terAug.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerAug = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 9 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terSep.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerSep = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 10 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terOkt.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerOkt = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 11 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terNov.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerNov = 'Brandschutzbuch'"
                    ANDORBegin = 1
                ElseIf i = 12 Then
                    If ANDORBegin = 0 Then
                        suchfilter &= " and ("
                        suchfilterView &= " and ("
                    Else
                        suchfilter &= " or "
                        suchfilterView &= " or "
                    End If
                    suchfilter &= "terDez.Bereich = 'Brandschutzbuch'"
                    suchfilterView &= "BerDez = 'Brandschutzbuch'"
                    ANDORBegin = 1
                End If
            Next
            ' The table filter gets a closing parenthesis when at least one month was added; the
            ' view filter only when it opened one (AndORBeginn = 0).
            If suchfilter <> String.Empty Then
                suchfilter &= ")"
                If AndORBeginn = 0 Then suchfilterView &= ")"
            End If
            ' Any other TableOrView value reaches the end without a Return and yields Nothing.
            ' After a caught exception, the error is shown and Nothing is returned as well.
            If TableOrView.ToLower = "table" Then
                Return suchfilter
            ElseIf TableOrView.ToLower = "view" Then
                Return suchfilterView
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(Dblayer), "Fehler beim Zusammensetzen des Filterstrings(Eigenkontrollen) " & vbCrLf &
                    ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Checks t_fm_termine for at least one Brandschutzbuch appointment that is tied to the row by
    ''' both ZuIDText = rkv_id and ZuID = autoid, and whose TerKategorie starts with
    ''' "Eigenkontrolle-" followed by Monat. The outcome is written into dr's column MonatDef as the
    ''' string "True" or "False". For example, Monat "Jan" matches a TerKategorie of
    ''' "Eigenkontrolle-Jan…" through the trailing % of LIKE. Single quotes in Monat and rkv_id are
    ''' doubled so they stay inside the SQL literals.
    ''' </summary>
    Public Shared Function GetEigenkontrollen(ds As TORTERIO.XMLStructure.TORTERIODataSource, ByRef dr As DataRow, Monat As String, MonatDef As String) As DataTable
        Try
            Dim sql As String
            sql = "select * from t_fm_termine where  Bereich='Brandschutzbuch'" & vbCrLf
            sql &= "  and TerKategorie like 'Eigenkontrolle-" & Replace(Monat, "'", "''") & "%'" & vbCrLf
            sql &= "and ZuIDText = '" & dr("rkv_id").ToString.Replace("'", "''") & "'" & vbCrLf
            sql &= "and ZuID =" & dr("autoid") & vbCrLf
            If ds.RunQuery(sql).Rows.Count > 0 Then
                dr(MonatDef) = "True"
            Else
                dr(MonatDef) = "False"
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Auslesen der Daten " & vbCrLf &
                     ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads up to four rows from T_DOC_EXT whose keywords contain Vorschaubild. The RKV_ID key is
    ''' rkv_id and MangelID joined by a hyphen; for example, rkv_id "A1" and MangelID 7 give 'A1-7'.
    ''' An empty result is returned as Nothing, not as an empty table, so callers must test for
    ''' Nothing. Query errors are not caught here and reach the caller.
    ''' </summary>
    Public Shared Function Rundgangmangeldetail_LoadImages(ByVal ds As TORTERIODataSource, ByVal dr As DataRow) As DataTable
        Dim sqladd As String = ""

        sqladd = "select top 4 * from T_DOC_EXT where CategoryID = 1460 and WID = 16 and Schlagwoerter like '%Vorschaubild%' and RKV_ID = '" & dr.Item("rkv_id").ToString.Replace("'", "''") & "-" & dr.Item("MangelID").ToString.Replace("'", "''") & "'"
        Dim tempdst As DataTable = ds.RunQuery(sqladd)

        If Not tempdst Is Nothing AndAlso tempdst.Rows.Count > 0 Then
            Return tempdst
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Same lookup as the round-defect loader, but the key suffix is the row's own autoid instead
    ''' of MangelID.
    ''' </summary>
    Public Shared Function OffeneMaengel_LoadImages(ByVal ds As TORTERIODataSource, ByVal dr As DataRow) As DataTable
        Dim sqladd As String = ""

        sqladd = "select top 4 * from T_DOC_EXT where CategoryID = 1460 and WID = 16 and Schlagwoerter like '%Vorschaubild%' and RKV_ID = '" & dr.Item("rkv_id").ToString.Replace("'", "''") & "-" & dr.Item("autoid").ToString.Replace("'", "''") & "'"
        Dim tempdst As DataTable = ds.RunQuery(sqladd)

        If Not tempdst Is Nothing AndAlso tempdst.Rows.Count > 0 Then
            Return tempdst
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Uses the same rkv_id-autoid key as OffeneMaengel_LoadImages, but with CategoryID 701 and WID
    ''' 140 instead of 1460 and 16. It also returns Nothing when no row is found.
    ''' </summary>
    Public Shared Function OffeneMaengelEK_LoadImages(ByVal ds As TORTERIODataSource, ByVal dr As DataRow) As DataTable
        Dim sqladd As String = ""

        sqladd = "select top 4 * from T_DOC_EXT where CategoryID = 701 and WID = 140 and Schlagwoerter like '%Vorschaubild%' and RKV_ID = '" & dr.Item("rkv_id").ToString.Replace("'", "''") & "-" & dr.Item("autoid").ToString.Replace("'", "''") & "'"
        Dim tempdst As DataTable = ds.RunQuery(sqladd)

        If Not tempdst Is Nothing AndAlso tempdst.Rows.Count > 0 Then
            Return tempdst
        Else
            Return Nothing
        End If
    End Function

#Region "Veranstaltungsbuch"

    ''' <summary>
    ''' Inserts one event-book date with year, rkvid and creation stamps. It returns True on
    ''' success; on failure it only logs the error and returns False.
    ''' </summary>
    Public Shared Function InsertVeranstaltungsbuchDatum(ds As TORTERIO.XMLStructure.TORTERIODataSource, Datum As Date, Jahr As String, RKVID As String) As Boolean
        Try
            Dim em As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Datum")
            em.AddDataParameter("Datum", Datum)
            em.AddDataParameter("Jahr", Jahr)
            em.AddDataParameter("rkvid", RKVID)
            em.AddDataParameter("CRUID", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            em.AddDataParameter("CRDAT", Now)
            em.PerformInsert()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Einfügen von einem Datum", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes a date and then the acceptances and persons that point to it through datumrefid.
    ''' Each delete runs as a separate statement. If a later delete fails, the earlier ones stay
    ''' done and the method returns False.
    ''' </summary>
    Public Shared Function DeleteVeranstaltungsbuchDatum(ds As TORTERIO.XMLStructure.TORTERIODataSource, DatumAutoid As Integer) As Boolean
        Try
            Dim sql As String
            sql = "delete from T_Brandschutzbuch_VB_Datum where autoid=" & DatumAutoid
            ds.ExcecuteNonQuery(sql)
            sql = "delete from T_Brandschutzbuch_VB_Abnahmen where datumrefid=" & DatumAutoid
            ds.ExcecuteNonQuery(sql)
            sql = "delete from T_Brandschutzbuch_VB_Personen where datumrefid=" & DatumAutoid
            ds.ExcecuteNonQuery(sql)

            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Löschen von einem Datum", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves one acceptance. AbnahmeAutoid = 0 inserts a new row; any other value updates the row
    ''' with that autoid. A Nothing string argument throws on ToString, which lands in the Catch, is
    ''' logged, and yields False.
    ''' </summary>
    Public Shared Function InsertVeranstaltungsbuchAbnahme(ds As TORTERIO.XMLStructure.TORTERIODataSource, DatumRefId As Integer,
                                                           Beschreibung As String, Art As String, Beginn As String,
                                                           Ende As String, Dienstfuehrende As String, pers1 As String, pers2 As String,
                                                           pers3 As String, Bemerkung As String, BegehungUm As String,
                                                           Kurtine As String, MedDienst As String, Jurist As String,
                                                           AbnahmeAutoid As Integer, besucher As String,
                                                           sicherheitsbeleuchtung As String) As Boolean
        Try
            Dim em As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Abnahmen")
            em.AddDataParameter("datumrefid", DatumRefId)
            em.AddDataParameter("beschreibung", Beschreibung.ToString)
            em.AddDataParameter("art", Art.ToString)
            em.AddDataParameter("beginn", Beginn.ToString)
            em.AddDataParameter("ende", Ende.ToString)
            em.AddDataParameter("dienstfuehrender", Dienstfuehrende.ToString)
            em.AddDataParameter("pers1", pers1.ToString)
            em.AddDataParameter("pers2", pers2.ToString)
            em.AddDataParameter("pers3", pers3.ToString)
            em.AddDataParameter("BegehungUm", BegehungUm.ToString)
            em.AddDataParameter("Kurtine", Kurtine.ToString)
            em.AddDataParameter("MedDienst", MedDienst.ToString)
            em.AddDataParameter("Jurist", Jurist.ToString)
            em.AddDataParameter("bemerkung", Bemerkung.ToString)
            em.AddDataParameter("besucher", besucher.ToString)
            em.AddDataParameter("sicherheitsbeleuchtung", sicherheitsbeleuchtung.ToString)
            em.AddDataParameter("cruid", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            em.AddDataParameter("chuid", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            em.AddDataParameter("crdat", Now)
            em.AddDataParameter("chdat", Now)
            ' Both paths send the same column set, so an update rewrites every listed column, not
            ' only the changed ones.
            If AbnahmeAutoid = 0 Then
                em.PerformInsert()
            Else
                em.AddWhereParameter("autoid", AbnahmeAutoid)
                em.PerformUpdate()
            End If

            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Einfügen von einer Abnahme", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the acceptance row itself. Persons are tied to the date through datumrefid, not
    ''' to the acceptance, so they are left alone.
    ''' </summary>
    Public Shared Function DeleteVeranstaltungsbuchAbnahme(ds As TORTERIO.XMLStructure.TORTERIODataSource, AbnahmeAutoid As Integer) As Boolean
        Try
            Dim sql As String
            sql = "delete from T_Brandschutzbuch_VB_Abnahmen where autoid=" & AbnahmeAutoid

            ds.ExcecuteNonQuery(sql)

            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Löschen von einer Abnahme", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads one date by autoid and adds two user names: name for quittiertVon and
    ''' AbgezeichnetIdent for abgezeichnetVon. Both ID pairs are compared as nvarchar. The left
    ''' joins keep the date row when a signer is NULL, in which case the name is NULL. A non-numeric
    ''' DatumAutoid fails in CLng, shows a message box and returns Nothing.
    ''' </summary>
    Public Shared Function GetVeranstaltungsdatum(ds As TORTERIO.XMLStructure.TORTERIODataSource, DatumAutoid As String) As DataTable
        Try
            Dim sql As String
            sql = "select datum.*,ixuser.name,ix2.name as AbgezeichnetIdent from T_Brandschutzbuch_VB_Datum datum" & vbCrLf
            sql &= "left join ixuser   on convert(nvarchar,ixuser.id) = convert(nvarchar,datum.quittiertVon)" & vbCrLf
            sql &= "left join ixuser ix2   on convert(nvarchar,ix2.id) = convert(nvarchar,datum.abgezeichnetVon)" & vbCrLf
            sql &= "where Autoid = " & CLng(DatumAutoid) & vbCrLf
            Dim dt As DataTable
            dt = ds.RunQuery(sql)
            Return dt
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns every date row, with no filter and no sort order. Errors show a message box and
    ''' return Nothing.
    ''' </summary>
    Public Shared Function GetVeranstaltungsdatum(ds As TORTERIO.XMLStructure.TORTERIODataSource) As DataTable
        Try
            Dim sql As String
            sql = "select * from T_Brandschutzbuch_VB_Datum"
            Dim dt As DataTable
            dt = ds.RunQuery(sql)
            Return dt
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sets the Quittiert flag on a date. True stores the current user as QuittiertVon. False
    ''' clears QuittiertVon to DBNull, so the join in GetVeranstaltungsdatum then yields a NULL
    ''' name. The audit columns are written on every call.
    ''' </summary>
    Public Shared Function SetQuittierung(ds As TORTERIO.XMLStructure.TORTERIODataSource, DatumAutoid As Integer, Status As Boolean) As Boolean
        Try
            Dim em As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Datum")
            em.AddDataParameter("Quittiert", Status)
            If Status = True Then
                em.AddDataParameter("QuittiertVon", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            Else
                em.AddDataParameter("QuittiertVon", DBNull.Value)
            End If
            em.AddDataParameter("cruid", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            em.AddDataParameter("chuid", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            em.AddDataParameter("crdat", Now)
            em.AddDataParameter("chdat", Now)
            em.AddWhereParameter("autoid", DatumAutoid)
            em.PerformUpdate()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Setzen der Quittierung", ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as SetQuittierung, but for Abgezeichnet and AbgezeichnetVon, which feed
    ''' AbgezeichnetIdent in GetVeranstaltungsdatum.
    ''' </summary>
    Public Shared Function SetAbzeichnung(ds As TORTERIO.XMLStructure.TORTERIODataSource, DatumAutoid As Integer, Status As Boolean) As Boolean
        Try
            Dim em As New TORTERIO.BLL.InsertUpateManager(ds, "T_Brandschutzbuch_VB_Datum")
            em.AddDataParameter("Abgezeichnet", Status)
            If Status = True Then
                em.AddDataParameter("AbgezeichnetVon", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            Else
                em.AddDataParameter("AbgezeichnetVon", DBNull.Value)
            End If
            em.AddDataParameter("cruid", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            em.AddDataParameter("chuid", DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            em.AddDataParameter("crdat", Now)
            em.AddDataParameter("chdat", Now)
            em.AddWhereParameter("autoid", DatumAutoid)
            em.PerformUpdate()
            Return True
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(Dblayer), "Fehler beim Abzeichnen", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the persons of one date with their ident, right-trimmed and sorted. The inner join
    ''' drops any entry whose pnr has no row in t_fms_person.
    ''' </summary>
    Public Shared Function GetVBPersonen(ds As TORTERIO.XMLStructure.TORTERIODataSource, DatumRefID As Integer) As DataTable
        Try
            Dim sql As String
            sql = "select vbpers.*,rtrim(pers.ident) as ident" & vbCrLf
            sql &= " from T_Brandschutzbuch_VB_Personen vbpers" & vbCrLf
            sql &= " inner join t_fms_person pers on pers.pnr=vbpers.pnr" & vbCrLf
            sql &= " where datumrefid=" & DatumRefID & " order by ident"

            Dim dt As DataTable
            dt = ds.RunQuery(sql)
            Return dt
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' A template's PNR column holds a semicolon-separated list, which dbo.spSplitString expands
    ''' into one row per number. For example, "12;34" gives two rows with splitpnr 12 and 34. The
    ''' left join keeps numbers that have no person, with ident NULL.
    ''' </summary>
    Public Shared Function GetPersonenVorlage(ds As TORTERIO.XMLStructure.TORTERIODataSource, VorlagenID As Integer) As DataTable
        Try
            Dim sql As String
            sql = "select vorlage.*,split.pnr as splitpnr,rtrim(pers.ident) as ident from T_Brandschutzbuch_VB_Vorlagen vorlage" & vbCrLf
            sql &= " cross apply dbo.spSplitString(vorlage.PNR,';') as split" & vbCrLf
            sql &= "left join t_fms_person pers on pers.pnr=split.PNR" & vbCrLf
            sql &= "where vorlage.autoid=" & VorlagenID & vbCrLf
            sql &= "order by ident" & vbCrLf

            Dim dt As DataTable
            dt = ds.RunQuery(sql)
            Return dt
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Personen(Vorlage)" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same expansion as GetPersonenVorlage, but it selects templates by name. Every template
    ''' carrying that name contributes its rows, and quotes in the name are doubled.
    ''' </summary>
    Public Shared Function GetPersonenVeranstaltungsbuch(ds As TORTERIO.XMLStructure.TORTERIODataSource, Vorlagenname As String) As DataTable
        Try
            Dim sql As String
            sql = "select vorlage.*,split.pnr as splitpnr,rtrim(pers.ident) as ident from T_Brandschutzbuch_VB_Vorlagen vorlage" & vbCrLf
            sql &= " cross apply dbo.spSplitString(vorlage.pnr,';') as split" & vbCrLf
            sql &= "left join t_fms_person pers on pers.pnr=split.PNR" & vbCrLf
            sql &= "where vorlage.vorlagenname='" & Replace(Vorlagenname, "'", "''") & "'" & vbCrLf
            sql &= "order by ident" & vbCrLf

            Dim dt As DataTable
            dt = ds.RunQuery(sql)
            Return dt
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Personen" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' In LIKE, '_' matches any single character. The pattern therefore leaves out every name that
    ''' starts with "PNR" followed by at least one more character, not only names with a literal
    ''' underscore. The rest are sorted by name.
    ''' </summary>
    Public Shared Function GetVorlagen(ds As TORTERIO.XMLStructure.TORTERIODataSource) As DataTable
        Try
            Dim sql As String
            sql = "select * from T_Brandschutzbuch_VB_Vorlagen  " &
            "where vorlagenname not like 'PNR_%'  " &
            "order by vorlagenname" & vbCrLf

            Dim dt As DataTable
            dt = ds.RunQuery(sql)
            Return dt
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Vorlagen" & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
#End Region

End Class
