' Prepares report data before a report is shown: the handler gets event args with the report name,
' the dataset name and the source table, and sets UpdatedData to the table the report should use.
' Depending on the report, it does one of several things. It passes ";"-separated person numbers
' through FMPerson.PNRs2Names, merges responsible persons read from T_OBJEKT, builds new tables of
' training or exercise rows from extra queries, counts defects per month, or embeds resized photos
' as base64 text. Every query goes through m_datasource.RunQuery, and text values placed inside
' SQL string literals have their single quotes doubled. Some branches work on a copy of e.Data,
' some hand back e.Data itself, and some return a newly built table.
Imports TORTERIO.PlugInLib
Imports TORTERIO.BLL
Imports Rkv.View.BLL
Imports TORTERIO.UI
Imports TORTERIO.Interfaces.GUI.Docking
Imports TORTERIO.Wpf.Common.DSO.BLL
Imports TORTERIO.Wpf.Common.Security.BLL
Imports TORTERIO.Wpf.Common.Controls

Partial Public Class BRSMain
    Inherits AbstractPlugInUC

    ''' <summary>
    ''' Picks a branch by e.ReportName, and for one report also by e.DataSetName, and leaves the
    ''' result in e.UpdatedData; a report name that matches no branch leaves e.UpdatedData
    ''' untouched. An exception outside the photo branch ends the handler without any message, so
    ''' e.UpdatedData holds whatever was assigned before the failure.
    ''' </summary>
    Private Sub UpdateReportDataset(sender As Object, e As TORTERIO.BLL.DRARALIO.UpdateReportDataSetEventArgs)
        Try

            ' Both reports are handled alike: BS_Beauf, BS_Beauf_STV, BS_BSB_gesondert and
            ' BS_BSWart hold ";"-separated person numbers, which are replaced by the string
            ' PNRs2Names returns.
            If e.ReportName = "Brandschutz Plan Beauftragter" Or e.ReportName = "Periodische Überprüfungen" Then
                ' Copy duplicates schema and rows, so the rewrites below change the copy and not
                ' e.Data.
                e.UpdatedData = e.Data.Copy

                For Each row As DataRow In e.UpdatedData.Rows
                    ' The accumulators are declared inside the loop, so each row starts with empty
                    ' strings and no numbers carry over from the previous row.
                    Dim pnr As String = ""
                    Dim pnrStv As String = ""
                    Dim pnrNames As String = ""
                    Dim pnrNamesStv As String = ""
                    Dim beauf_gesondert As String = ""
                    Dim bsw_art As String = ""

                    ' es wir die daten der anderen tabellen zusamengezählt... so ist immer beides dabei.
                    If row("Objekt_ID") <> "000" Then
                        ' A row with an object id other than "000" is resolved from its own
                        ' columns; the Else branch handles "000" rows, whose persons are gathered
                        ' from every T_OBJEKT row with the same LIEGID.
                        row("BS_BEAUF") = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, row("BS_Beauf").ToString, ";")
                        row("BS_Beauf_STV") = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, row("BS_Beauf_STV").ToString, ";")
                        row("BS_BSB_gesondert") = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, row("BS_BSB_gesondert").ToString, ";")
                        row("BS_BSWart") = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, row("BS_BSWart").ToString, ";")
                    Else


                        ' BRAND_BEAUF and BRAND_VERTRET of all matching objects are concatenated,
                        ' each followed by ";", so values that already contain several numbers
                        ' stay correctly separated.
                        Dim succOpl As DataTable = m_datasource.RunQuery("SELECT BRAND_BEAUF,BRAND_VERTRET FROM T_OBJEKT WHERE LIEGID='" & row("LIEGID").ToString.Replace("'", "''") & "'")
                        For Each succRow As DataRow In succOpl.Rows
                            pnr &= succRow("BRAND_BEAUF") & ";"
                            pnrStv &= succRow("BRAND_vertret") & ";"
                        Next
                        ' The row's own gesondert and BSWart values are not looked up again but go
                        ' through the same de-duplication as the merged lists.
                        beauf_gesondert &= row("bs_bsb_gesondert")
                        bsw_art &= row("bs_bswart")

                        ' RemoveEmptyEntries drops the blanks left by ";;" and by the trailing
                        ' separator; for example, "P1;P2;;P2;" splits into P1, P2, P2.
                        Dim pnrArray() = pnr.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim pnrstvArray() = pnrStv.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        ' Each StringDictionary serves as a set, with every number stored as both
                        ' key and value; its keys are case-insensitive, so numbers that differ
                        ' only in letter case collapse into one entry.
                        Dim pnrHashtable As Specialized.StringDictionary = New Specialized.StringDictionary
                        Dim pnrstvHashtable As Specialized.StringDictionary = New Specialized.StringDictionary

                        Dim beaufArray() = beauf_gesondert.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim bswartArray() = bsw_art.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim beaufHashtable As Specialized.StringDictionary = New Specialized.StringDictionary
                        Dim bswartHashtable As Specialized.StringDictionary = New Specialized.StringDictionary


                        ' Arraywirt zu Hashtable konvertiert... leere elemente werden nicht übernommen.        
                        For Each element As String In pnrArray
                            ' The ContainsKey guard is needed because Add throws on a key that is
                            ' already present; P1, P2, P2 leaves P1 and P2.
                            If Not pnrHashtable.ContainsKey(element) Then
                                pnrHashtable.Add(element, element)
                            End If
                        Next

                        For Each element As String In pnrstvArray
                            If Not pnrstvHashtable.ContainsKey(element) Then
                                pnrstvHashtable.Add(element, element)
                            End If
                        Next

                        For Each element As String In beaufArray
                            If Not beaufHashtable.ContainsKey(element) Then
                                beaufHashtable.Add(element, element)
                            End If
                        Next

                        For Each element As String In bswartArray
                            If Not bswartHashtable.ContainsKey(element) Then
                                bswartHashtable.Add(element, element)
                            End If
                        Next

                        'Wiederum durch zusammengeführt zu String mit ; entfernt alle lerrzeichenfelder.
                        pnr = ""
                        ' The lists are rebuilt with a trailing ";"; the order follows the
                        ' dictionary's hash enumeration rather than the input, so "P1;P2;" may
                        ' come back as "P2;P1;".
                        pnrStv = ""
                        beauf_gesondert = ""
                        bsw_art = ""
                        For Each item As String In pnrHashtable.Values
                            pnr &= item & ";"
                        Next
                        For Each item As String In pnrstvHashtable.Values
                            pnrStv &= item & ";"
                        Next

                        For Each item As String In beaufHashtable.Values
                            beauf_gesondert &= item & ";"
                        Next

                        For Each item As String In bswartHashtable.Values
                            bsw_art &= item & ";"
                        Next

                        ' Each de-duplicated list is resolved once; a list with no entries is
                        ' passed as an empty string.
                        pnrNames = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, pnr, ";")
                        pnrNamesStv = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, pnrStv, ";")
                        beauf_gesondert = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, beauf_gesondert, ";")
                        bsw_art = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, bsw_art, ";")

                        ' Column lookup by name in a DataRow is case-insensitive, so bs_BSWArt
                        ' reaches the same column that BS_BSWart addressed above.
                        row("BS_Beauf") = pnrNames
                        row("BS_Beauf_STV") = pnrNamesStv
                        row("BS_BSB_gesondert") = beauf_gesondert
                        row("bs_BSWArt") = bsw_art

                    End If

                Next
            ElseIf e.ReportName = "Gesamtübersicht" Then
                ' The whole copy is returned, even for dataset names that neither branch below
                ' handles.
                e.UpdatedData = e.Data.Copy
                ' Only these two datasets of the overview report are rewritten; any other dataset
                ' name keeps the unchanged copy.
                If e.DataSetName = "LROOE_QRR_Brandschutz" Then
                    For Each row As DataRow In e.UpdatedData.Rows
                        Dim pnr As String = ""
                        Dim pnrStv As String = ""
                        Dim pnrNames As String = ""
                        Dim pnrNamesStv As String = ""
                        Dim beauf_gesondert As String = ""
                        Dim bsw_art As String = ""

                        ' The single pnr gets ";" appended so that PNRs2Names receives it in the
                        ' same list form as the other columns; the returned string goes into
                        ' ident.
                        row("ident") = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, row("pnr") & ";", ";")
                        Dim succOpl As DataTable
                        ' With an object id other than "000", only that object's BRAND_BEAUF and
                        ' BRAND_VERTRET are read; for "000", all objects of the LIEGID are merged,
                        ' as in the branch above.
                        If row("Objekt_ID") <> "000" Then
                            succOpl = m_datasource.RunQuery("SELECT BRAND_BEAUF,BRAND_VERTRET FROM T_OBJEKT WHERE LIEGID='" & row("LIEGID").ToString.Replace("'", "''") & "' and objid='" & row("objekt_id").ToString.Replace("'", "''") & "'")
                        Else
                            succOpl = m_datasource.RunQuery("SELECT BRAND_BEAUF,BRAND_VERTRET FROM T_OBJEKT WHERE LIEGID='" & row("LIEGID").ToString.Replace("'", "''") & "'")
                        End If

                        For Each succRow As DataRow In succOpl.Rows
                            pnr &= succRow("BRAND_BEAUF") & ";"
                            pnrStv &= succRow("BRAND_vertret") & ";"
                        Next
                        beauf_gesondert &= row("bs_bsb_gesondert")
                        bsw_art &= row("bs_bswart")

                        ' Splitting, de-duplication and rejoining follow the same steps as the
                        ' first branch, with the same case-insensitive keys and unordered result.
                        Dim pnrArray() = pnr.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim pnrstvArray() = pnrStv.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim pnrHashtable As Specialized.StringDictionary = New Specialized.StringDictionary
                        Dim pnrstvHashtable As Specialized.StringDictionary = New Specialized.StringDictionary

                        Dim beaufArray() = beauf_gesondert.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim bswartArray() = bsw_art.Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim beaufHashtable As Specialized.StringDictionary = New Specialized.StringDictionary
                        Dim bswartHashtable As Specialized.StringDictionary = New Specialized.StringDictionary

                        ' zu Hashtable konvertiert... leere elemente werden nicht übernommen.        
                        For Each element As String In pnrArray
                            If Not pnrHashtable.ContainsKey(element) Then
                                pnrHashtable.Add(element, element)
                            End If
                        Next

                        For Each element As String In pnrstvArray
                            If Not pnrstvHashtable.ContainsKey(element) Then
                                pnrstvHashtable.Add(element, element)
                            End If
                        Next

                        For Each element As String In beaufArray
                            If Not beaufHashtable.ContainsKey(element) Then
                                beaufHashtable.Add(element, element)
                            End If
                        Next

                        For Each element As String In bswartArray
                            If Not bswartHashtable.ContainsKey(element) Then
                                bswartHashtable.Add(element, element)
                            End If
                        Next

                        'Wiederum durch zusammengeführt zu String mit ; entfernt alle lerrzeichenfelder.
                        pnr = ""
                        pnrStv = ""
                        beauf_gesondert = ""
                        bsw_art = ""
                        For Each item As String In pnrHashtable.Values
                            pnr &= item & ";"
                        Next
                        For Each item As String In pnrstvHashtable.Values
                            pnrStv &= item & ";"
                        Next

                        For Each item As String In beaufHashtable.Values
                            beauf_gesondert &= item & ";"
                        Next

                        For Each item As String In bswartHashtable.Values
                            bsw_art &= item & ";"
                        Next

                        pnrNames = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, pnr, ";")
                        pnrNamesStv = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, pnrStv, ";")
                        beauf_gesondert = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, beauf_gesondert, ";")
                        bsw_art = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, bsw_art, ";")

                        ' The same four results are written to two column sets: the BS_* columns
                        ' and the *_obj and BS_IDENT_* columns both end up with identical text.
                        row("BS_Beauf") = pnrNames
                        row("BS_Beauf_STV") = pnrNamesStv
                        row("BS_BSB_gesondert") = beauf_gesondert
                        row("bs_BSWArt") = bsw_art
                        row("BS_Beauf_obj") = pnrNames
                        row("BS_Beauf_STV_obj") = pnrNamesStv
                        row("BS_IDENT_Ges") = beauf_gesondert
                        row("BS_IDENT_bswart") = bsw_art

                    Next
                ElseIf e.DataSetName = "FM_Brandschutz_T_BrandschutzUebersicht_zweiterTeil" Then
                    For Each row As DataRow In e.UpdatedData.Rows
                        ' Reminder persons are resolved in place, without merging or
                        ' de-duplication.
                        row("persErinnerung") = TORTERIO.BLL.FMPerson.PNRs2Names(m_datasource, row("persErinnerung").ToString, ";")
                    Next

                End If

            ElseIf e.ReportName = "Brandschutz Schulung" Then
                ' The training report is built in a fresh table of eleven text columns, holding
                ' one row per person and training record found, for each of four person columns of
                ' every input row.
                Dim dtSchulung As New DataTable
                dtSchulung.Columns.Add("PNR", GetType(String))
                dtSchulung.Columns.Add("Schulungsname", GetType(String))
                dtSchulung.Columns.Add("SchulungsDT", GetType(String))
                dtSchulung.Columns.Add("Ident", GetType(String))
                dtSchulung.Columns.Add("geschult", GetType(String))
                dtSchulung.Columns.Add("LiegID", GetType(String))
                dtSchulung.Columns.Add("Wirtschaftskoerper", GetType(String))
                dtSchulung.Columns.Add("ObjecttypeSchulung", GetType(String))
                dtSchulung.Columns.Add("Organisation", GetType(String))
                dtSchulung.Columns.Add("Objekt_ID", GetType(String))
                dtSchulung.Columns.Add("Objektbez", GetType(String))
                ' Clone copies only the schema; the assignment is overwritten by dtSchulung at the
                ' end of the branch.
                e.UpdatedData = e.Data.Clone
                For Each row As DataRow In e.Data.Rows
                    ' A DBNull column adds nothing for that role, and an empty string splits into
                    ' no numbers, which also adds nothing.
                    If Not IsDBNull(row("Brand_beauf")) Then
                        For Each pnr As String In row("Brand_beauf").Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                            ' Because of the left join, a person with trainings gives one row per
                            ' training, and a person without any gives one row with null training
                            ' fields; a number not found in t_fms_person gives no rows and adds
                            ' nothing. Only this query uses DISTINCT, which folds identical result
                            ' rows.
                            Dim bsth As DataTable = m_datasource.RunQuery("select distinct rtrim(ident) as ident,t_fms_person.pnr,schulungsname,schulungsdt,objecttype from t_fms_person left join t_brandschutz_schulung on t_fms_person.pnr = t_brandschutz_schulung.pnr where t_fms_person.pnr='" & pnr.Replace("'", "''") & "'")
                            If bsth.Rows.Count > 0 Then
                                For Each rowBSTH As DataRow In bsth.Rows
                                    Dim BSGZ = dtSchulung.NewRow
                                    BSGZ("PNR") = rowBSTH("pnr")
                                    BSGZ("Ident") = rowBSTH("ident")
                                    BSGZ("Schulungsname") = rowBSTH("Schulungsname")
                                    BSGZ("ObjecttypeSchulung") = rowBSTH("Objecttype")
                                    BSGZ("SchulungsDT") = rowBSTH("SchulungsDT")
                                    ' Here "geschult" is "Nein" both for a null Schulungsname,
                                    ' whose ToString is empty, and for an empty string; the other
                                    ' three roles test only for DBNull.
                                    If Len(rowBSTH("Schulungsname").ToString) > 0 Then
                                        BSGZ("geschult") = "Ja"
                                    Else
                                        BSGZ("geschult") = "Nein"
                                    End If

                                    ' Location fields come from the input row and training fields
                                    ' from the query, so a person assigned to two objects appears
                                    ' once per object.
                                    BSGZ("Wirtschaftskoerper") = row("Wirtschaftskoerper")
                                    ' Organisation marks the role: "Bsb" for BRAND_BEAUF, and the
                                    ' blocks below use "Bsbstv.", "BSB ges." and "Bsw".
                                    BSGZ("Organisation") = "Bsb"
                                    BSGZ("Objekt_ID") = row("objekt_id")
                                    BSGZ("Objektbez") = row("objektbez")
                                    BSGZ("LiegID") = row("Liegid")
                                    dtSchulung.Rows.Add(BSGZ)
                                Next
                            End If
                        Next
                    End If
                    If Not IsDBNull(row("BRAND_VERTRET")) Then
                        ' Same expansion for deputies from BRAND_VERTRET, labelled "Bsbstv.".
                        For Each pnr As String In row("BRAND_VERTRET").Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                            Dim bsth As DataTable = m_datasource.RunQuery("select rtrim(ident) as ident,t_fms_person.pnr,schulungsname,schulungsdt,objecttype from t_fms_person left join t_brandschutz_schulung on t_fms_person.pnr = t_brandschutz_schulung.pnr where t_fms_person.pnr='" & pnr.Replace("'", "''") & "'")
                            If bsth.Rows.Count > 0 Then
                                For Each rowBSTH As DataRow In bsth.Rows
                                    Dim BSGZ = dtSchulung.NewRow
                                    BSGZ("PNR") = rowBSTH("pnr")
                                    BSGZ("Ident") = rowBSTH("ident")
                                    BSGZ("Schulungsname") = rowBSTH("Schulungsname")
                                    BSGZ("ObjecttypeSchulung") = rowBSTH("Objecttype")
                                    BSGZ("SchulungsDT") = rowBSTH("SchulungsDT")
                                    If IsDBNull(rowBSTH("Schulungsname")) Then
                                        BSGZ("geschult") = "Nein"
                                    Else
                                        BSGZ("geschult") = "Ja"
                                    End If

                                    BSGZ("Wirtschaftskoerper") = row("Wirtschaftskoerper")
                                    BSGZ("Organisation") = "Bsbstv."
                                    BSGZ("Objekt_ID") = row("objekt_id")
                                    BSGZ("Objektbez") = row("objektbez")
                                    BSGZ("LiegID") = row("Liegid")
                                    dtSchulung.Rows.Add(BSGZ)
                                Next
                            End If
                        Next
                    End If

                    If Not IsDBNull(row("BS_BSB_gesondert")) Then
                        ' Same expansion for BS_BSB_gesondert, labelled "BSB ges.".
                        For Each pnr As String In row("BS_BSB_gesondert").Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                            Dim bsth As DataTable = m_datasource.RunQuery("select rtrim(ident) as ident,t_fms_person.pnr,schulungsname,schulungsdt,objecttype from t_fms_person left join t_brandschutz_schulung on t_fms_person.pnr = t_brandschutz_schulung.pnr where t_fms_person.pnr='" & pnr.Replace("'", "''") & "'")
                            If bsth.Rows.Count > 0 Then
                                For Each rowBSTH As DataRow In bsth.Rows
                                    Dim BSGZ = dtSchulung.NewRow
                                    BSGZ("PNR") = rowBSTH("pnr")
                                    BSGZ("Ident") = rowBSTH("ident")
                                    BSGZ("Schulungsname") = rowBSTH("Schulungsname")
                                    BSGZ("ObjecttypeSchulung") = rowBSTH("Objecttype")
                                    BSGZ("SchulungsDT") = rowBSTH("SchulungsDT")
                                    If IsDBNull(rowBSTH("Schulungsname")) Then
                                        BSGZ("geschult") = "Nein"
                                    Else
                                        BSGZ("geschult") = "Ja"
                                    End If

                                    BSGZ("Wirtschaftskoerper") = row("Wirtschaftskoerper")
                                    BSGZ("Organisation") = "BSB ges."
                                    BSGZ("Objekt_ID") = row("objekt_id")
                                    BSGZ("Objektbez") = row("objektbez")
                                    BSGZ("LiegID") = row("Liegid")
                                    dtSchulung.Rows.Add(BSGZ)
                                Next
                            End If


                        Next
                    End If
                    If Not IsDBNull(row("BS_BsWart")) Then
                        ' Same expansion for BS_BsWart, labelled "Bsw".
                        For Each pnr As String In row("BS_BsWart").Split({";"}, StringSplitOptions.RemoveEmptyEntries)
                            Dim bsth As DataTable = m_datasource.RunQuery("select rtrim(ident) as ident,t_fms_person.pnr,schulungsname,schulungsdt,objecttype from t_fms_person left join t_brandschutz_schulung on t_fms_person.pnr = t_brandschutz_schulung.pnr where t_fms_person.pnr='" & pnr.Replace("'", "''") & "'")
                            If bsth.Rows.Count > 0 Then
                                For Each rowBSTH As DataRow In bsth.Rows
                                    Dim BSGZ = dtSchulung.NewRow
                                    BSGZ("PNR") = rowBSTH("pnr")
                                    BSGZ("Ident") = rowBSTH("ident")
                                    BSGZ("Schulungsname") = rowBSTH("Schulungsname")
                                    BSGZ("ObjecttypeSchulung") = rowBSTH("Objecttype")
                                    BSGZ("SchulungsDT") = rowBSTH("SchulungsDT")
                                    If IsDBNull(rowBSTH("Schulungsname")) Then
                                        BSGZ("geschult") = "Nein"
                                    Else
                                        BSGZ("geschult") = "Ja"
                                    End If

                                    BSGZ("Wirtschaftskoerper") = row("Wirtschaftskoerper")
                                    BSGZ("Organisation") = "Bsw"
                                    BSGZ("Objekt_ID") = row("objekt_id")
                                    BSGZ("Objektbez") = row("objektbez")
                                    BSGZ("LiegID") = row("Liegid")
                                    dtSchulung.Rows.Add(BSGZ)
                                Next
                            End If


                        Next
                    End If

                Next
                ' The report gets the training rows instead of the input rows.
                e.UpdatedData = dtSchulung

            ElseIf e.ReportName = "Brandschutzbuch - Alle Mängel mit Erinnerungen" Then

            ElseIf e.ReportName = "Brandschutzbuch - Rundgang Mangel (Summe)" Then
                ' No copy is made, so the running totals and the summary text below are written
                ' into the rows of e.Data itself.
                e.UpdatedData = e.Data

                ' The running sum is kept across all rows in table order and is never reset; rows
                ' with 5 and 2, then 4 and 1 (allerundgaenge and abgRundgaenge) give 3 and then 6.
                Dim gesamtRundgaenge As Integer = 0
                For Each row As DataRow In e.UpdatedData.Rows
                    gesamtRundgaenge += row("allerundgaenge") - row("abgRundgaenge")
                    row("gesamtRundgaenge") = gesamtRundgaenge

                    ' Reads the defects of all rounds in the row's year and month; jahr and monat
                    ' are concatenated without quotes and must be numeric. The left join also
                    ' returns rounds without any defect, with null art and klassifizierung, and
                    ' the DBNull checks below skip those.
                    Dim sqlCommand As String = "select rmangel.art as mangelart,  rmangel.klassifizierung" & vbNewLine
                    sqlCommand &= "from " & vbNewLine
                    sqlCommand &= "T_Brandschutzbuch_Rundgang rund" & vbNewLine
                    sqlCommand &= "left join T_Brandschutzbuch_RundgangMangel RMangel on RMangel.RefIDRundgang = rund.AutoID" & vbNewLine
                    sqlCommand &= "where Year(rund.RundgangWann) =" & row("jahr") & " And Month(rund.RundgangWann) =" & row("monat") & vbNewLine

                    Dim maengel As DataTable = m_datasource.RunQuery(sqlCommand)

                    ' The counts cover only this row's month, because both dictionaries are
                    ' created fresh for every row.
                    Dim HashtableKlassifizierung As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
                    Dim HashtableMangelArt As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
                    Dim vorhandeneAnzahl As Integer
                    For Each mangel As DataRow In maengel.Rows
                        If Not IsDBNull(mangel("klassifizierung")) Then
                            ' A count is increased by removing the entry and adding it again with
                            ' the old value plus one; classifications A, B, A give A: 2 and B: 1.
                            If HashtableKlassifizierung.ContainsKey(mangel("klassifizierung")) = True Then
                                vorhandeneAnzahl = HashtableKlassifizierung(mangel("klassifizierung"))
                                HashtableKlassifizierung.Remove(mangel("klassifizierung"))
                                HashtableKlassifizierung.Add(mangel("klassifizierung"), vorhandeneAnzahl + 1)
                            Else
                                HashtableKlassifizierung.Add(mangel("klassifizierung"), 1)
                            End If

                        End If
                        If Not IsDBNull(mangel("mangelart")) Then
                            If HashtableMangelArt.ContainsKey(mangel("mangelart")) = True Then
                                vorhandeneAnzahl = HashtableMangelArt(mangel("mangelart"))
                                HashtableMangelArt.Remove(mangel("mangelart"))
                                HashtableMangelArt.Add(mangel("mangelart"), vorhandeneAnzahl + 1)
                            Else
                                HashtableMangelArt.Add(mangel("mangelart"), 1)
                            End If
                        End If
                    Next

                    ' Each count is appended as "key: count" plus a line break to the text already
                    ' in summeKlassifizierung; a Dictionary's enumeration order is not guaranteed.
                    For Each eintrag In HashtableKlassifizierung.Keys
                        With row
                            .Item("summeKlassifizierung") &= eintrag & ": " & HashtableKlassifizierung.Item(eintrag) & vbNewLine
                        End With
                    Next
                    ' The defect types are appended to summeArt in the same way.
                    For Each eintrag In HashtableMangelArt.Keys
                        With row
                            .Item("summeArt") &= eintrag & ": " & HashtableMangelArt.Item(eintrag) & vbNewLine
                        End With
                    Next
                Next

                For Each row As DataRow In e.UpdatedData.Rows
                    ' Maps monat 1 to 12 to German month names; any other value leaves
                    ' monatsAnzeige unchanged.
                    If row("monat") = 1 Then
                        row("monatsAnzeige") = "Jänner"
                    ElseIf row("monat") = 2 Then
                        row("monatsAnzeige") = "Februar"
                    ElseIf row("monat") = 3 Then
                        row("monatsAnzeige") = "März"
                    ElseIf row("monat") = 4 Then
                        row("monatsAnzeige") = "April"
                    ElseIf row("monat") = 5 Then
                        row("monatsAnzeige") = "Mai"
                    ElseIf row("monat") = 6 Then
                        row("monatsAnzeige") = "Juni"
                    ElseIf row("monat") = 7 Then
                        row("monatsAnzeige") = "Juli"
                    ElseIf row("monat") = 8 Then
                        row("monatsAnzeige") = "August"
                    ElseIf row("monat") = 9 Then
                        row("monatsAnzeige") = "September"
                    ElseIf row("monat") = 10 Then
                        row("monatsAnzeige") = "Oktober"
                    ElseIf row("monat") = 11 Then
                        row("monatsAnzeige") = "November"
                    ElseIf row("monat") = 12 Then
                        row("monatsAnzeige") = "Dezember"
                    End If
                Next

            ElseIf e.ReportName = "Brandschutzbuch - Alle Mängel" Then
                ' The data is passed on unchanged, as the same table.
                e.UpdatedData = e.Data
            ElseIf e.ReportName = "Brandschutzbuch Räumungsübung" Then
                ' The copy is only iterated; the result handed to the report is qipNewTable.
                e.UpdatedData = e.Data.Copy

                ' Clone gives an empty table with the input schema, which is filled with one row
                ' per exercise.
                Dim qipNewTable As DataTable = e.Data.Clone
                Dim alleObjekte As New List(Of String)
                For Each row As DataRow In e.UpdatedData.Rows
                    ' alleObjekte makes sure each LIEGID is queried once, and later rows with the
                    ' same LIEGID are skipped. The object fields therefore come from the first row
                    ' seen: if objects 001 and 002 share a LIEGID, every exercise row carries
                    ' objekt_id 001.
                    If Not alleObjekte.Contains(row("liegID")) Then

                        Dim sqlCommand As String = ""
                        sqlCommand &= "select Abgeschlossen,jahr,rkvid,Raeumungsuebung,RaeumungsuebungOEBB,Brandschutzuebung,Unterweisung,Beschreibung" & vbNewLine
                        ' An exercise belongs to the LIEGID when the first six characters of its
                        ' RKVID equal it; results are ordered by RKVID, then year.
                        sqlCommand &= vbTab & " from  T_Brandschutzbuch_Uebung uebung where left(uebung.RKVID,6)='" & row("liegid").ToString.Replace("'", "''") & "'" & vbNewLine
                        sqlCommand &= "order by rkvid,jahr" & vbNewLine

                        Dim uebungen As DataTable = m_datasource.RunQuery(sqlCommand)

                        For Each uebung As DataRow In uebungen.Rows
                            Dim qipNewRow As DataRow = qipNewTable.NewRow
                            qipNewRow("objekttyp") = row("objekttyp").ToString
                            qipNewRow("liegid") = row("liegid").ToString
                            qipNewRow("objekt_id") = row("objekt_id").ToString
                            qipNewRow("wirtschaftskoerper") = row("wirtschaftskoerper").ToString
                            qipNewRow("raeumungsuebungerforderlich") = row("raeumungsuebungerforderlich").ToString
                            ' Format with "dd.MM.yyyy" renders the completion date as
                            ' day.month.year text.
                            qipNewRow("abgeschlossen") = Format(uebung("abgeschlossen"), "dd.MM.yyyy")
                            qipNewRow("jahr") = uebung("jahr").ToString
                            qipNewRow("raeumungsuebung") = uebung("brandschutzuebung").ToString
                            qipNewRow("raeumungsuebungOEbb") = uebung("raeumungsuebungOEbb").ToString
                            qipNewRow("brandschutzuebung") = uebung("raeumungsuebung").ToString
                            qipNewRow("unterweisung") = uebung("unterweisung").ToString
                            qipNewRow("beschreibung") = uebung("beschreibung").ToString

                            qipNewTable.Rows.Add(qipNewRow)
                        Next
                        ' The LIEGID is recorded after its exercises are added, so the Contains
                        ' check skips later rows with it.
                        alleObjekte.Add(row("liegid"))
                    End If
                Next
                ' Input rows whose LIEGID has no exercises contribute no rows to the result.
                e.UpdatedData = qipNewTable

            ElseIf e.ReportName = "Brandschutzbuch - Offene Mängel mit Fotos" Then
                ' This inner Try reports image failures in a message box instead of the outer
                ' silent catch; images stored before the error stay in the rows.
                Try
                    ' Kopiere die Daten zum Bearbeiten
                    e.UpdatedData = e.Data.Copy()

                    ' Für jede Zeile mit MangelRefID die Bilder laden
                    For Each rowMangelUebersicht As DataRow In e.UpdatedData.Rows
                        ' Loads the image list for each defect row; with ?., a Nothing result
                        ' makes the comparison yield Nothing, which If treats as False, so no
                        ' images are added.
                        Dim bilderMaengelUebersicht As DataTable = Dblayer.OffeneMaengel_LoadImages(m_datasource, rowMangelUebersicht)
                        If bilderMaengelUebersicht?.Rows.Count > 0 Then
                            ' The counter restarts for every row, so images go to DocData1,
                            ' DocData2 and so on, and the table needs a column for each; a missing
                            ' column throws and ends both loops through the catch below.
                            Dim counterBilderMaengelUebersicht As Integer = 1
                            For Each rowBild As DataRow In bilderMaengelUebersicht.Rows
                                ' docid is parsed from its text as an integer, and the document is
                                ' fetched as a Bitmap.
                                Dim fileBild As Bitmap = Documents.DocumentHelper.GetImageFromDatabaseDocument(m_datasource, Integer.Parse(rowBild("docid")), "Bitmap")
                                Dim x As Double = fileBild.Size.Width / fileBild.Size.Height
                                ' The factor scales the width to 450 pixels, and the height is
                                ' scaled by the same factor to keep proportions; a 900×600 image
                                ' gives y = 0.5 and a 450×300 result.
                                Dim y As Double = 450 / fileBild.Size.Width

                                Dim newBildMaengelUebersicht As New Bitmap(fileBild, New Size(450, fileBild.Size.Height * y))
                                ' The original is disposed once the resized copy exists, and the
                                ' copy is disposed after it has been encoded.
                                fileBild.Dispose()
                                Dim ms As New System.IO.MemoryStream()
                                ' The image is encoded as JPEG into memory; the stream is rewound
                                ' and its full length copied into a byte array.
                                newBildMaengelUebersicht.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                                newBildMaengelUebersicht.Dispose()
                                Dim bytes As Byte() = New Byte(CInt(ms.Length) - 1) {}
                                ms.Position = 0
                                ms.Read(bytes, 0, bytes.Length)
                                ms.Dispose()

                                ' Base64 text lets the image travel in a text column of the report
                                ' data.
                                Dim base64 As String = Convert.ToBase64String(bytes)
                                rowMangelUebersicht("DocData" & counterBilderMaengelUebersicht) = base64

                                counterBilderMaengelUebersicht += 1
                            Next
                        End If
                    Next

                    For Each rrowMangelUebersicht As DataRow In e.UpdatedData.Rows
                        ' A second pass stores the images from OffeneMaengelEK_LoadImages in
                        ' EKDocData1, EKDocData2 and so on, with the same resizing and encoding.
                        Dim bilderMaengelUebersicht As DataTable = Dblayer.OffeneMaengelEK_LoadImages(m_datasource, rrowMangelUebersicht)
                        If bilderMaengelUebersicht?.Rows.Count > 0 Then
                            Dim counterBilderMaengelUebersicht As Integer = 1
                            For Each rowBild As DataRow In bilderMaengelUebersicht.Rows
                                Dim fileBild As Bitmap = Documents.DocumentHelper.GetImageFromDatabaseDocument(m_datasource, Integer.Parse(rowBild("docid")), "Bitmap")
                                Dim x As Double = fileBild.Size.Width / fileBild.Size.Height
                                Dim y As Double = 450 / fileBild.Size.Width

                                Dim newBildMaengelUebersicht As New Bitmap(fileBild, New Size(450, fileBild.Size.Height * y))
                                fileBild.Dispose()
                                Dim ms As New System.IO.MemoryStream()
                                newBildMaengelUebersicht.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                                newBildMaengelUebersicht.Dispose()
                                Dim bytes As Byte() = New Byte(CInt(ms.Length) - 1) {}
                                ms.Position = 0
                                ms.Read(bytes, 0, bytes.Length)
                                ms.Dispose()

                                Dim base64 As String = Convert.ToBase64String(bytes)
                                rrowMangelUebersicht("EKDocData" & counterBilderMaengelUebersicht) = base64

                                counterBilderMaengelUebersicht += 1
                            Next
                        End If
                    Next
                Catch ex As Exception
                    ' The user sees the error text, and e.UpdatedData stays the partly filled
                    ' copy.
                    MessageBox.Show("Fehler beim Laden der Bilder: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf e.ReportName = "" Then

            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
