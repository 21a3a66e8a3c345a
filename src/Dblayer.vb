' Provides data access for fire-protection logbooks (Brandschutzbuch), each identified by an
' rkv_id and a year (jahr). InsertBrandschutzbuch creates a year's book by copying the template
' rows and then calls CreateProzesseQuartalVorgesetzter to schedule four quarterly process events.
' GetBrandschutzbuecher lists a book's entries with document counts. DeleteBrandschutzbuch removes
' a book and its dependent rows and aborts the same quarterly events. Insert and Delete each run
' in one transaction on the passed data source. Most SQL is built as text with values quoted by
' SqlText. Failures are shown in a message box and reported as False or Nothing rather than
' rethrown.
Imports TORTERIO.XMLStructure
Imports TORTERIO.Persistence.Common
Imports System.Data.SqlClient
Imports System.IO
Imports TORTERIO.BLL.BSVMOE
Imports DRARALIOSecure
Imports TORTERIO.BLL.Models
Imports TORTERIO.PM.Runtime.ClientInterface

Partial Public Class Dblayer
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Document category id. AddDocCat creates this category (passing it as a string key) and
    ''' attaches every word it registers to it.
    ''' </summary>
    Public Const DOC_CAT As Integer = 701
    ''' <summary>
    ''' Word id of the Veranstaltungsbuch entry. It is the only word id given a public name; the
    ''' others appear as literals in AddDocCat.
    ''' </summary>
    Public Const DocWID_Veranstaltungsbuch As Integer = 150

    ''' <summary>
    ''' Registers the document category and then its word ids with the document layer. Word ids 105
    ''' to 122 all share the label BRANDSCHUTZ, while 123 onward each get their own label.
    ''' </summary>
    Shared Sub AddDocCat(ByVal ds As TORTERIODataSource)
        TORTERIO.BLL.FMDocuments.CreateCategory(ds, CStr(DOC_CAT), "Brandschutz", "BRANDSCHUTZ", "Brandschutz")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 105, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 106, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 107, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 108, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 109, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 110, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 111, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 120, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 122, "BRANDSCHUTZ")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 123, "Feuerloescher")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 124, "TrockenNass")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 125, "Wandhydrant")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 126, "Sprinkler")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 127, "Druckbelüftung")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 128, "Gas")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 129, "Rauchmelder")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 130, "Brandtuer")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 131, "Fluchttuer")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 132, "Brandschutzklappen")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 133, "BrandExplosionsgefaehrlicheStoffe")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 134, "BrandrauchEntlueftung")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 135, "Stiegenhausentrauchung")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 140, "Brandschutzbuch-Protokoll")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 160, "Brandschutzbuch-Fluchtweg")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, 165, "Brandschutzbuch-Notbeleuchtung")
        TORTERIO.BLL.FMDocuments.CreateWord(ds, DOC_CAT, DocWID_Veranstaltungsbuch, "Brandschutzbuch-Veranstaltungsbuch")
    End Sub

    ''' <summary>
    ''' Creates the logbook for one rkv_id and jahr, returning True on success and the new book
    ''' number through BrandbuchID. It returns False, after telling the user, when a book for that
    ''' pair already exists.
    ''' </summary>
    Shared Function InsertBrandschutzbuch(ByVal ds As TORTERIODataSource, ByVal rkv_id As String, ByVal jahr As String, ByRef BrandbuchID As Integer) As Boolean
        Try
            ' The transaction is opened before the existence check so that the check, every copied
            ' row, the quarterly events and the stored procedure call commit or roll back
            ' together; the duplicate branch below closes it with a rollback.
            ds.BeginTransaction()
            Dim selString As String = "select * from t_brandschutzbuch where jahr=" & SqlText(jahr) & " and rkv_id=" & SqlText(rkv_id)
            If ds.RunQuery(selString).Rows.Count = 0 Then
                ' The maximum is read once, before the copy loop. Every copied row therefore gets
                ' the same brandbuch number: with a current maximum of 41, all rows of the new
                ' book get 42, and an empty table (NULL maximum) gives 1.
                Dim sqlMax As String = "select max(Brandbuch) as maxBrandbuch from t_brandschutzbuch"
                Dim dtMax As DataTable = ds.RunQuery(sqlMax)

                Dim sql As String = "select * from t_brandschutzbuch where rkv_id ='DRARALIO_DEF'"
                Dim dt_def As DataTable = ds.RunQuery(sql)
                ' Each row with rkv_id 'DRARALIO_DEF' is a template entry. Its autoid is stored as
                ' defid, which links the copy back to its template row.
                For Each dr As DataRow In dt_def.Rows
                    ' A NULL docanzahl in the template row is copied as 0.
                    Dim intDocAnzahl As Integer = 0
                    If Not IsDBNull(dr("docanzahl")) Then
                        intDocAnzahl = CType(dr("docanzahl"), Integer)
                    End If
                    Dim intMaxID As Integer = 0
                    ' dtMax is not re-queried inside the loop, so this evaluates to the same
                    ' number on every pass.
                    If IsDBNull(dtMax.Rows(0)("maxBrandbuch")) Then
                        intMaxID = 1
                    Else
                        intMaxID = dtMax.Rows(0)("maxBrandbuch") + 1
                    End If

                    ' With no template rows the loop never runs, BrandbuchID keeps the caller's
                    ' value, and the method still commits and returns True.
                    BrandbuchID = intMaxID

                    ' brandnr, brandtyp, docanzahl, brandeintrag, link and sortierung come from
                    ' the template row, and defid is its autoid. cruid is the current user and
                    ' crdat the server time. sortierung and autoid are written into the text
                    ' unquoted.
                    Dim ins As String = "insert into t_brandschutzbuch(rkv_id,jahr,brandbuch,brandnr,brandtyp,docanzahl,brandeintrag,link,sortierung,defid,cruid,crdat) values"
                    ins &= "(" & SqlText(rkv_id) & "," & SqlText(jahr) & "," & intMaxID & "," & SqlText(dr("brandnr").ToString) & "," & SqlText(dr("brandtyp").ToString)
                    ins &= "," & intDocAnzahl & "," & SqlText(dr("brandeintrag").ToString) & "," & SqlText(dr("link").ToString) & "," & dr("sortierung") & "," & dr("autoid") & "," & DRARALIOSecurityProvider.CurrentUser.ID & ",getdate())"
                    ds.ExcecuteNonQuery(ins)
                Next
                ' CreateProzesseQuartalVorgesetzter catches and logs its own exceptions. A failure
                ' while creating the events therefore does not roll back the copied rows.
                CreateProzesseQuartalVorgesetzter(ds, jahr, rkv_id)

                ' An rkv_id longer than six characters is split into its first six characters and
                ' the three starting at index 7, skipping the character at index 6. For example,
                ' "ABCDEF-123" gives "ABCDEF" and "123". Lengths 7 to 9 make Substring throw, and
                ' the Catch rolls everything back.
                If rkv_id.ToString.Length > 6 Then ExStoreprocedureBrandschutzbuch(ds, rkv_id.Substring(0, 6), rkv_id.Substring(7, 3))

                ds.CommitTransaction()
                Return True
            Else
                ds.RollbackTransaction()
                MsgBox("Brandschutzbuch für diese Liegenschaft und für dieses Jahr bereits vorhanden", vbInformation)
                Return False
            End If
        Catch ex As Exception
            ' Any exception rolls back all inserts and returns False. BrandbuchID may already have
            ' been assigned by then.
            ds.RollbackTransaction()
            MsgBox("Fehler beim Anlegen eines Brandschutzbuches" & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one BrandschutzbuchQuartal parameter set for the property and year. It fills in the
    ''' supervisor and deputy e-mail addresses, then creates one process event per quarter. Each
    ''' event is keyed "rkv_id;jahr;quarter", the same keys DeleteBrandschutzbuch later aborts.
    ''' </summary>
    Shared Function CreateProzesseQuartalVorgesetzter(ds As TORTERIODataSource, jahr As String, rkv_id As String)
        Try

            Dim pa As New TORTERIO.BLL.PM.Parameters.BrandschutzbuchQuartal

            pa.Jahr = jahr
            pa.ZUIDText = rkv_id

            ' The category texts must match the stored categories exactly, including the trailing
            ' dot of the deputy category.
            Dim dtOEVERantwortlicher As DataTable = TORTERIO.BLL.FMObjektLayer.GetObjektVerantwortlicheByKategorie(ds, "BSBVorgesetzterVerantwortlicher", rkv_id)
            Dim dtOEVERantwortlicherStV As DataTable = TORTERIO.BLL.FMObjektLayer.GetObjektVerantwortlicheByKategorie(ds, "BSBVorgesetzterVerantwortlicherStv.", rkv_id)
            Dim VERANTWORTLICHER As String = ""
            Dim VERANTWORTLICHERStV As String = ""
            ' When several people hold the role, the last row's Email wins. With no rows the
            ' address stays an empty string.
            For Each dr As DataRow In dtOEVERantwortlicher.Rows
                VERANTWORTLICHER = dr("Email").ToString
            Next
            For Each dr As DataRow In dtOEVERantwortlicherStV.Rows
                VERANTWORTLICHERStV = dr("Email").ToString
            Next
            pa.Email1 = VERANTWORTLICHER
            pa.Email2 = VERANTWORTLICHERStV

            ' The same parameter object is reused; only Quartal changes between the four calls.
            ' The keys run from "rkv_id;jahr;1" to "rkv_id;jahr;4".
            pa.Quartal = 1
            PMClient.CreateEventAbortExsisting(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 1, pa, DRARALIOSecurityProvider.CurrentUser.ID)

            pa.Quartal = 2
            PMClient.CreateEventAbortExsisting(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 2, pa, DRARALIOSecurityProvider.CurrentUser.ID)

            pa.Quartal = 3
            PMClient.CreateEventAbortExsisting(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 3, pa, DRARALIOSecurityProvider.CurrentUser.ID)

            pa.Quartal = 4
            PMClient.CreateEventAbortExsisting(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 4, pa, DRARALIOSecurityProvider.CurrentUser.ID)

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(Dblayer), "Fehler beim Anlegen der Vorgesetzten/Prozesse " & vbNewLine & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the entries of one book, ordered by sortierung. Each row gets two extra values:
    ''' cntDokumente, the number of documents whose term overlaps jahr, and DocID, the id of one
    ''' such document. It also gets a constant Dokumentenupload label column. Returns Nothing on
    ''' error.
    ''' </summary>
    Shared Function GetBrandschutzbuecher(ByVal ds As TORTERIODataSource, ByVal rkv_id As String, ByVal jahr As String) As DataTable
        Try
            Dim sel As String = "select buch.*," & vbNewLine
            sel = sel & "(select COUNT(id) from ixDoc left join T_DOC_EXT on ixDoc.ID = T_DOC_EXT.DocID " & vbNewLine
            ' The document link depends on the rkv_id length. With 6 characters, the document's
            ' RKV_ID must match the book's rkv_id + "-Buch-" + template autoid. With 10
            ' characters, the first ten characters of T_DOC_EXT.RKV_ID must equal the book's
            ' rkv_id, and ixDoc.RKVID must end in "-Buch-" plus the template autoid.
            If rkv_id.ToString.Length = 6 Then
                sel = sel & "where RKV_ID like buch.rkv_id + '-Buch-' +  convert(nvarchar,buchdef.AutoID) " & vbNewLine
            ElseIf rkv_id.ToString.Length = 10 Then
                sel = sel & " where left(t_doc_ext.RKV_ID,10) = buch.rkv_id and ixDoc.RKVID like '%-Buch-' +convert(nvarchar,buchdef.autoid) " & vbNewLine
            End If
            ' A document counts when its term overlaps the year, and a NULL start or end counts as
            ' open. For example, a term starting in an earlier year with no end date is counted.
            sel = sel & "and (year(LaufzeitVon) <= " & SqlText(jahr) & " or laufzeitvon is null) " & vbNewLine
            sel = sel & "and (year(LaufzeitBis) >= " & SqlText(jahr) & " or laufzeitbis is null)" & vbNewLine
            sel = sel & ") as cntDokumente, 'Dokumente hinzufügen' as Dokumentenupload, " & vbNewLine
            ' Among the matching documents, top 1 with order by laufzeitbis desc picks the one
            ' ending latest. SQL Server sorts NULLs last in descending order, so an open-ended
            ' document is picked only when no dated one matches.
            sel = sel & "(select top 1 id  from ixDoc left join T_DOC_EXT on ixDoc.ID = T_DOC_EXT.DocID " & vbNewLine
            If rkv_id.ToString.Length = 6 Then
                sel = sel & "where RKV_ID like buch.rkv_id + '-Buch-' +  convert(nvarchar,buchdef.AutoID) " & vbNewLine
            ElseIf rkv_id.ToString.Length = 10 Then
                sel = sel & " where left(t_doc_ext.RKV_ID,10) = buch.rkv_id and ixDoc.RKVID like '%-Buch-' +convert(nvarchar,buchdef.autoid) " & vbNewLine
            End If
            sel = sel & "and (year(LaufzeitVon) <= " & SqlText(jahr) & " or laufzeitvon is null) " & vbNewLine
            sel = sel & "and (year(LaufzeitBis) >= " & SqlText(jahr) & " or laufzeitbis is null) order by laufzeitbis desc" & vbNewLine
            sel = sel & ") as DocID" & vbNewLine
            sel = sel & " from t_brandschutzbuch buch" & vbNewLine
            ' The template row is found through the shared BrandNr. Because the join is a left
            ' join, an entry without a template still appears; its buchdef.AutoID is NULL, so its
            ' count is 0 and its DocID is NULL.
            sel = sel & " left join t_brandschutzbuch buchdef on buchdef.BrandNr = buch.BrandNr and buchdef.RKV_ID='DRARALIO_DEF'" & vbNewLine
            sel = sel & "  where buch.rkv_id=" & SqlText(rkv_id) & vbNewLine
            sel = sel & " and buch.jahr=" & SqlText(jahr) & " order by sortierung"

            Return ds.RunQuery(sel)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Brandschutzbücher " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes everything belonging to one rkv_id and jahr, children before parents, in one
    ''' transaction, and aborts the quarterly events. Several deletes locate their rows through
    ''' subqueries on Eigenkontrolle or Rundgang, so those parent rows must still exist when the
    ''' child deletes run.
    ''' </summary>
    Shared Function DeleteBrandschutzbuch(ds As TORTERIODataSource, rkv_id As String, jahr As String) As Boolean

        Try
            ds.BeginTransaction()

            Dim Script As String
            Dim sql As String = "select * from T_Brandschutzbuch_Eigenkontrolle  where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr)
            Dim dt As DataTable = ds.RunQuery(sql)

            ' For each self-inspection row, the method first aborts the process events of every
            ' matching Brandschutzbuch appointment category, then deletes the row's inspection
            ' dates.
            For Each dr As DataRow In dt.Rows
                Dim sql_kategorie As String = "select terkategorie from t_fm_termine where tername='Brandschutzbuch' and zuidtext=" & SqlText(rkv_id) & " and zuid=" & dr("autoid")
                Dim dt_kategorie As DataTable = ds.RunQuery(sql_kategorie)
                For Each dr_kategorie As DataRow In dt_kategorie.Rows
                    PMClient.AbortEvent(ds, "Brandschutzbuch", dr_kategorie("terkategorie"), dr("autoid"))
                Next
                'Brandschutzbuch Eigenkontrolle Datum Löschung
                Dim Script_EigenkontrolleDatum As String = "Delete from t_brandschutzbuch_eigenkontrolledatum where eigenkontrolleid=" & dr("autoid")
                ds.ExcecuteNonQuery(Script_EigenkontrolleDatum)
            Next

            ' This must run before the Eigenkontrolle rows are deleted, because the subquery finds
            ' the appointments through them.
            Dim Script_Termine As String = "delete from t_fm_termine where zuidtext=" & SqlText(rkv_id) & " and zuid in " & _
                " (select autoid from T_Brandschutzbuch_Eigenkontrolle where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr) & ")"

            ds.ExcecuteNonQuery(Script_Termine)


            Script = "delete from T_Brandschutzbuch_EigenkontrolleMangel where eigenkontrolleid in " & _
                "(select autoid from T_Brandschutzbuch_Eigenkontrolle where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr) & ")"
            ds.ExcecuteNonQuery(Script)
            'Brandschutzbuch Personenlöschung
            Script = "delete from T_Brandschutzbuch_EigenkontrollePerson where eigenkontrolleid in " & _
                " (select autoid from T_Brandschutzbuch_Eigenkontrolle where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr) & ")"
            ds.ExcecuteNonQuery(Script)
            'Brandschutzbuch Eigenkontrolle Löschung
            Script = "delete from T_Brandschutzbuch_Eigenkontrolle where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr)
            ds.ExcecuteNonQuery(Script)

            'Rundgang Mangelübernahme Löschung
            Script = "delete from  T_Brandschutzbuch_RundgangMangelUebernahme where VonrundgangID in (select  autoid from T_Brandschutzbuch_Rundgang where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr) & ")"
            ds.ExcecuteNonQuery(Script)
            Script = "delete from  T_Brandschutzbuch_RundgangMangelUebernahme where NachrundgangID in (select  autoid from T_Brandschutzbuch_Rundgang where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr) & ")"
            ds.ExcecuteNonQuery(Script)
            'Rundgang Mangel Löschung
            Script = "delete from   T_Brandschutzbuch_RundgangMangel where refidrundgang in (select autoid from T_Brandschutzbuch_Rundgang where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr) & ")"

            ds.ExcecuteNonQuery(Script)
            'Rundgang Löschung
            Script = "delete from   T_Brandschutzbuch_Rundgang  where  rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr)
            ds.ExcecuteNonQuery(Script)
            'Brandabschnitt Löschung
            ' The fire compartments belong to the property, not to a year: they go only with its
            ' last logbook.
            Script = "delete from   T_Brandschutzbuch_Brandabschnitt  where  rkvid=" & SqlText(rkv_id)
            ' rkv_id and jahr are passed as parameters here. If the property has a book for any
            ' other year, the compartments stay. The current year's book row is still present at
            ' this point but is excluded by jahr<>@jahr.
            ds.ExcecuteNonQuery(Script & " and not exists (select autoid from t_brandschutzbuch where rkv_id=@rkv_id and jahr<>@jahr)",
                                ds.GetNewParameter("@rkv_id", rkv_id), ds.GetNewParameter("@jahr", jahr))
            'Brandschutzbuch Löschung
            Script = "delete from t_brandschutzbuch where rkv_id=" & SqlText(rkv_id) & " and jahr=" & SqlText(jahr)
            ds.ExcecuteNonQuery(Script)

            Dim pa As New TORTERIO.BLL.PM.Parameters.BrandschutzbuchQuartal
            pa.Jahr = jahr
            pa.Quartal = 1
            pa.ZUIDText = rkv_id
            ' Aborts the four quarterly events by the same "rkv_id;jahr;quarter" keys that
            ' CreateProzesseQuartalVorgesetzter uses.
            PMClient.AbortEvent(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 1)

            Dim pa2 As New TORTERIO.BLL.PM.Parameters.BrandschutzbuchQuartal
            pa2.Jahr = jahr
            pa2.Quartal = 2
            pa2.ZUIDText = rkv_id
            PMClient.AbortEvent(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 2)

            Dim pa3 As New TORTERIO.BLL.PM.Parameters.BrandschutzbuchQuartal
            pa3.Jahr = jahr
            pa3.Quartal = 3
            pa3.ZUIDText = rkv_id
            PMClient.AbortEvent(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 3)

            Dim pa4 As New TORTERIO.BLL.PM.Parameters.BrandschutzbuchQuartal
            pa4.Jahr = jahr
            pa4.Quartal = 4
            pa4.ZUIDText = rkv_id
            PMClient.AbortEvent(ds, "Brandschutzbuch", "VorgesetzterQuartal", rkv_id & ";" & jahr & ";" & 4)


            ' The commit happens only after every delete and abort has succeeded; any exception
            ' before it goes to the Catch, which rolls back.
            ds.CommitTransaction()
            Return True


        Catch ex As Exception
            ds.RollbackTransaction()
            MsgBox("Fehler beim Löschen des Brandschutzbuches " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    Shared Function InsertBrandschutzDefinition(ByVal ds As TORTERIODataSource) As Boolean
        Try
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Brandschutzbücher " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the documents of one rkv_id, category and word id (wid), with their extended fields
    ''' and file name, path and extension. The inner join keeps only T_DOC_EXT rows that have an
    ''' ixDoc record. Returns Nothing on error.
    ''' </summary>
    Shared Function GetDokumente(ds As TORTERIODataSource, categoryID As Integer, rkv_id As String, wid As Integer) As DataTable
        Try
            Dim sel As String = "SELECT T_DOC_EXT.CategoryId,T_DOC_EXT.WID,T_DOC_EXT.DocId,T_DOC_EXT.AZ,T_DOC_EXT.Bezeichnung, T_DOC_EXT.Datum_Vertrag, T_DOC_EXT.Datum_Beginn, T_DOC_EXT.Datum_Ende, T_DOC_EXT.Datum_Erinnerung, ixDoc.Name, ixDoc.Path, ixDoc.Ext, ixDoc.Tooltip " & vbNewLine
            sel &= " FROM T_DOC_EXT INNER JOIN ixDoc ON T_DOC_EXT.DocID = ixDoc.ID " & vbNewLine
            sel &= " WHERE T_DOC_EXT.RKV_ID=" & SqlText(rkv_id) & " AND T_DOC_EXT.CategoryId=" & categoryID & " AND T_DOC_EXT.WID=" & wid
            Return ds.RunQuery(sel)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen. " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the drills for one brandid, jahr and rkvid, ordered by abgeschlossen. When
    ''' InAktiveAnzeigen is False, inactive rows are dropped, and a NULL inaktiv counts as active.
    ''' dokumente and art are constant columns.
    ''' </summary>
    Shared Function GetBrandschutzUebung(ByVal ds As TORTERIODataSource, ByVal BrandId As Integer, ByVal jahr As String, ByVal RKVID As String, ByVal InAktiveAnzeigen As Boolean) As DataTable
        Try
            Dim sel As String = "select autoid as uebungsautoid,BrandID,Abgeschlossen,Beschreibung,Raeumungsuebung,Brandschutzuebung,CRDAT,CRUID,CHUID,CHDAT,Jahr,Unterweisung,RKVID," & vbNewLine
            sel &= "InAktiv,ISNULL(dauerstunden,0) as dauerstunden, ISNULL(dauerminuten,0) as dauerminuten,ixuser.name as crUser,'Dokumente' as dokumente" & vbNewLine
            ' dauer is built from the raw columns, not the ISNULL ones. It is NULL when either
            ' part is NULL, while dauerstunden and dauerminuten show 0.
            sel &= ",convert(nvarchar,DauerStunden) + 'h ' + convert(nvarchar,DauerMinuten) + 'min' as dauer,'' as art,raeumungsuebungOEBB" & vbNewLine
            sel &= "from T_Brandschutzbuch_Uebung" & vbNewLine
            sel &= "left join ixUser on ixUser.Id = T_Brandschutzbuch_Uebung.cruid" & vbNewLine
            sel &= "where brandid=" & BrandId & " and jahr=" & SqlText(jahr) & " and rkvid=" & SqlText(RKVID) & vbNewLine
            If Not InAktiveAnzeigen Then
                sel &= "and (inaktiv is null or inaktiv = 0)" & vbNewLine
            End If

            sel &= " order by abgeschlossen"
            Return ds.RunQuery(sel)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Brandschutzübung " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns only the autoids of drills for a brandid and jahr, whatever their rkvid or inactive
    ''' flag. Any returned row means a drill exists.
    ''' </summary>
    Shared Function GetBrandschutzUebungVorh(ByVal ds As TORTERIODataSource, ByVal BrandId As Integer, ByVal jahr As String) As DataTable
        Try
            Dim sel As String = "select autoid from T_Brandschutzbuch_Uebung where brandid=" & BrandId & " and jahr=" & SqlText(jahr)
            Return ds.RunQuery(sel)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Brandschutzübung " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts one drill. The four Booleans are stored as 1 or 0. The date and text values go in as
    ''' parameters, with Nothing becoming an empty string. Ids and durations are written into the
    ''' text. At creation the created and changed fields get the same user and server time. Returns
    ''' False after a message box on error.
    ''' </summary>
    Shared Function InsertBrandschutzUebung(ByVal ds As TORTERIODataSource, ByVal BrandId As Integer, ByVal abgeschlossen As Date, ByVal Beschr As String, ByVal Raeumung As Boolean, ByVal Uebung As Boolean, ByVal UID As Integer, ByVal jahr As String, ByVal Unterweisung As Boolean, ByVal RKVID As String, ByVal DauerH As Integer, ByVal DauerMin As Integer, ByVal RaeumungsOEBB As Boolean) As Boolean
        Try
            Dim raeumung_ As Integer = 1
            Dim uebung_ As Integer = 1
            Dim unterweisung_ As Integer = 1
            Dim raeumungsOEBB_ As Integer = 1

            If Not Raeumung Then raeumung_ = 0
            If Not Uebung Then uebung_ = 0
            If Not Unterweisung Then unterweisung_ = 0
            If Not RaeumungsOEBB Then raeumungsOEBB_ = 0


            Using ins As IDbCommand = ds.Connection.CreateCommand
            ins.Parameters.Clear()
            Dim strSQL As String = "insert into T_Brandschutzbuch_Uebung(brandid,abgeschlossen,beschreibung,raeumungsuebung,brandschutzuebung,crdat,cruid,chdat,chuid,jahr,unterweisung,rkvid,dauerStunden,DauerMinuten,RaeumungsuebungOEBB) values("
            strSQL = strSQL & BrandId & ",@abgeschlossen,@beschreibung," & raeumung_ & "," & uebung_ & ",GetDate()," & UID & ",GetDate()," & UID & ",@jahr," & unterweisung_ & ",@rkvid," & DauerH & "," & DauerMin & "," & raeumungsOEBB_ & ")"
            ins.CommandText = strSQL
            ins.Parameters.Add(ds.GetNewParameter("@abgeschlossen", abgeschlossen))
            ins.Parameters.Add(ds.GetNewParameter("@beschreibung", If(Beschr, String.Empty)))
            ins.Parameters.Add(ds.GetNewParameter("@jahr", If(jahr, String.Empty)))
            ins.Parameters.Add(ds.GetNewParameter("@rkvid", If(RKVID, String.Empty)))

            ins.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Brandschutzübung " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only the row whose autoid, brandid and jahr all match is changed. When they do not match, no
    ''' row changes and the method still returns True, because the affected-row count is not
    ''' checked.
    ''' </summary>
    Shared Function UpdateBrandschutzUebung(ByVal ds As TORTERIODataSource, ByVal BrandId As Integer, ByVal abgeschlossen As Date, ByVal Beschr As String, ByVal Raeumung As Boolean, ByVal Uebung As Boolean, ByVal UID As Integer, ByVal jahr As String, ByVal UebungID As Integer) As Boolean
        Try
            Dim raeumung_ As Integer = 1
            Dim uebung_ As Integer = 1
            If Not Raeumung Then raeumung_ = 0
            If Not Uebung Then uebung_ = 0

            Using up As IDbCommand = ds.Connection.CreateCommand
            up.Parameters.Clear()
            ' Updates the one drill UebungID (its autoid) of this brandid and jahr. Instruction,
            ' duration and the OEBB flag are left as they are.
            Dim strSQL As String = "update T_Brandschutzbuch_Uebung set abgeschlossen=@abgeschlossen,beschreibung=@beschreibung,raeumungsuebung=" & raeumung_ & ","
            strSQL = strSQL & "brandschutzuebung=" & uebung_ & ",chdat=Getdate(),chuid=" & UID & " where autoid=" & UebungID & " and brandid=" & BrandId & " and jahr=@jahr"
            up.CommandText = strSQL
            up.Parameters.Add(ds.GetNewParameter("@abgeschlossen", abgeschlossen))
            up.Parameters.Add(ds.GetNewParameter("@beschreibung", If(Beschr, String.Empty)))
            up.Parameters.Add(ds.GetNewParameter("@jahr", If(jahr, String.Empty)))

            up.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Update der Brandschutzübung " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Wraps a value in single quotes and doubles any quotes inside it; Nothing becomes ''. For
    ''' example, a'b becomes 'a''b'.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return "'" & If(value, String.Empty).Replace("'", "''") & "'"
    End Function

End Class
