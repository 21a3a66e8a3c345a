' Stand-in for the host's fire-safety helpers (TORTERIO.BLL.FMBrandschutz): officers, defect work orders, dates.
Imports TORTERIO.XMLStructure
Imports TORTERIO.PM.Runtime.ClientInterface
Imports System.Text.RegularExpressions

Namespace TORTERIO.BLL

    Public Class FMBrandschutz
        ''' <summary>Whether logbooks are kept per object instead of per property (host setting).</summary>
        Public Shared Function isBSBObjectDependent() As Boolean
            Return PropertyService.Get(Of Boolean)("RKVView.Brandschutz.Objektabhaengig", False)
        End Function

        ''' <summary>The ";"-list of the fire-safety officers of an object, or of all objects of the property when objId is "" or "000" (the whole property).</summary>
        Public Shared Function GetBsb(ds As TORTERIODataSource, liegId As String, objId As String) As String
            Return Officers(ds, "brand_beauf", liegId, objId)
        End Function

        ''' <summary>The ";"-list of the deputies of all objects of the property.</summary>
        Public Shared Function GetBsbSTV(ds As TORTERIODataSource, liegId As String) As String
            Return Officers(ds, "brand_vertret", liegId, "")
        End Function

        Private Shared Function Officers(ds As TORTERIODataSource, column As String, liegId As String, objId As String) As String
            Dim dt As DataTable = ds.RunQuery("select distinct s.pnr from t_objekt o cross join lateral dbo.spsplitstring(o." & column & ", ';') s" &
                                              " where o.liegid = @liegid and (@objid in ('', '000') or o.objid = @objid) order by s.pnr",
                                              ds.GetNewParameter("@liegid", liegId), ds.GetNewParameter("@objid", If(objId, "")))
            Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        End Function

        ''' <summary>Closes the work order assigned to a defect (ATV_Auftrag_Zuw_Typed): its open process ends as done.</summary>
        Public Shared Sub CloseMangelAuftrag(ds As TORTERIODataSource, mangelId As Integer, assignType As String)
            ds.ExcecuteNonQuery("update t_pm_evroot set statusnum = @done, chdat = getdate() where statusnum <= 30 and id in" &
                                " (select auftragid from atv_auftrag_zuw_typed where assign_type = @type and assign_value_int = @id)",
                                ds.GetNewParameter("@done", PMClient.StatusDone), ds.GetNewParameter("@type", assignType), ds.GetNewParameter("@id", mangelId))
        End Sub

        ''' <summary>
        ''' A work order for a new defect: a process (Bereich Brandschutzbuch, SubBereich = assign type, key = defect id) with
        ''' the defect's text and key as Termin, assigned to the defect in ATV_Auftrag_Zuw_Typed.
        ''' </summary>
        Public Shared Sub CreateMangelCreatedPMEvent(ds As TORTERIODataSource, mangelId As Integer, assignType As String, userId As Integer)
            Dim sql As String = If(assignType = "Brandschutzrundgangmangel",
                "select m.beschreibung as text, r.rkv_id from T_Brandschutzbuch_RundgangMangel m left join T_Brandschutzbuch_Rundgang r on r.autoid = m.refidrundgang where m.autoid = @id",
                "select m.bemerkung as text, e.rkv_id from T_Brandschutzbuch_EigenkontrolleMangel m left join T_Brandschutzbuch_Eigenkontrolle e on e.autoid = m.eigenkontrolleid where m.autoid = @id")
            Dim mangel As DataRow = ds.GetFirstRow(sql, ds.GetNewParameter("@id", mangelId))
            Dim termin As New PM.Parameters.Termin(String.Empty, "Auftrag zu Mangel", "Brandschutzbuch", assignType, mangelId, If(mangel Is Nothing, "", mangel("rkv_id").ToString()))
            If mangel IsNot Nothing Then termin.Beschreibung = mangel("text").ToString()
            Dim auftragId As Integer = PMClient.CreateEvent(ds, "Brandschutzbuch", assignType, mangelId, termin, userId)
            Dim iu As New InsertUpateManager(ds, "atv_auftrag_zuw_typed")
            iu.AddDataParameter("auftragid", auftragId)
            iu.AddDataParameter("assign_type", assignType)
            iu.AddDataParameter("assign_value_int", mangelId)
            iu.PerformInsert()
        End Sub

        ''' <summary>
        ''' The inspection dates of a fire-safety entry (T_FM_TERMINE, bereich 'Brandschutz', zuid = the entry's auto_id, of
        ''' its property) as ucExterneBrandschutz shows and saves them: tername, terkategorie, zuid, zuidtext, beschreibung
        ''' and SaveBeschreibung (the description), letzte (datum1), naechste (erledigungsdt), erinnerung, intervall1
        ''' (0 when unset), einheit1 (-1 "Bitte wählen" when unset), dokumente (link text), sort (the order in which they
        ''' were stored) and obergruppe: the installation named in the description ("Prüfung der Wandhydranten(Alle 2
        ''' Jahre)" -> "Wandhydranten").
        ''' </summary>
        Public Shared Function GetTermineByBrandAutoIDKorrekteTexte(ds As TORTERIODataSource, brandAutoId As Object, liegId As String) As DataTable
            ' tername 'Dokument' rows are the host's document reminders, not inspections (FDatenuebernahme.vb:175).
            Dim dt As DataTable = ds.RunQuery("select tername, terkategorie, zuid, zuidtext, terbeschreibung as beschreibung, terbeschreibung as SaveBeschreibung," &
                                              " datum1 as letzte, erledigungsdt as naechste, erinnerungsdt as erinnerung, isnull(intervall1, 0) as intervall1, isnull(einheit1, -1) as einheit1," &
                                              " 'Dokumente' as dokumente, id as sort, '' as obergruppe from t_fm_termine" &
                                              " where bereich = 'Brandschutz' and zuid = @zuid and left(zuidtext, 6) = @liegid and tername <> 'Dokument'",
                                              ds.GetNewParameter("@zuid", brandAutoId), ds.GetNewParameter("@liegid", Left(liegId, 6)))
            For Each r As DataRow In dt.Rows
                r("obergruppe") = Anlage(r("beschreibung").ToString())
            Next
            dt.AcceptChanges()
            Return dt
        End Function

        ''' <summary>The installation a description names, without the kind of work before it and the interval after it.</summary>
        Private Shared Function Anlage(beschreibung As String) As String
            Dim name As String = Regex.Replace(beschreibung, "^\s*(Erinnerung an\s+)?(Prüfung|Revision|Inspektion\s*/\s*Wartung)(\s+der)?\s+", "", RegexOptions.IgnoreCase)
            name = Regex.Replace(name, "\s*\(.*\)\s*$", "").Trim()
            Return If(name = "", "", Char.ToUpper(name(0)) & name.Substring(1))
        End Function
    End Class

End Namespace
