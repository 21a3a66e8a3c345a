-- One hot-work permit (print in the permit list): the permit, its fire-safety measures and its follow-up
-- checks; the hook of ucFreigabescheinUebersicht.vb puts the QR code of "FR-<AutoID>" (FRNRQR) and the number
-- (FRNR) into the permit's row.
-- dataset: Freigabeschein
select f.autoid, f.freigabescheinreference, f.auftraggeber, f.arbeitsort, f.arbeitsbereich, f.taetigkeit,
       convert(varchar(10), f.startdatum, 104) as startdatum, convert(varchar(8), f.startdatumvon, 108) as startvon, convert(varchar(8), f.startdatumbis, 108) as startbis,
       convert(varchar(10), f.enddatum, 104) as enddatum, convert(varchar(8), f.enddatumvon, 108) as endevon, convert(varchar(8), f.enddatumbis, 108) as endebis,
       f.firmadurchfuehrenden, f.nameverantdurchfuehrenden, f.eigenfirmadurchfuehrenden, f.eigennameverantdurchfuehrenden,
       f.brandrisiko, f.brandsicherheitswachename, f.brandsicherheitswachezeit, f.brandschutzmassnahmen,
       convert(varchar(10), f.freigabegiltbisdatum, 104) as freigabegiltbis, f.melderbedienungsgruppen, f.freigabename,
       f.kontrollorganname, convert(varchar(10), f.kontrollorgandatum, 104) as kontrollorgandatum, f.nachkontrolledauer
from t_brandschutzbuch_freigabeschein f
where f.autoid = @FreigabescheinID
-- dataset: Massnahmen
select l.display_name as massnahme, l.value_str
from t_brandschutzbuch_freigabeschein_massnahmen m
join t_fm_lookup l on l.id = m.lookupid
where m.freigabescheinid = @FreigabescheinID and isnull(m.inactive, 0) = 0
order by l.sortierung, l.display_name
-- dataset: Nachkontrollen
select convert(varchar(10), n.datum, 104) as datum, convert(varchar(8), n.datum, 108) as uhrzeit, n.pnr, p.ident, n.kommentar
from t_brandschutzbuch_freigabeschein_nachkontrolle n
left join t_fms_person p on p.pnr = n.pnr
where n.freigabescheinid = @FreigabescheinID and isnull(n.inactive, 0) = 0
order by n.datum
