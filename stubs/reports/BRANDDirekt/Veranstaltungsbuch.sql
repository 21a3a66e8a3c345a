-- One day of the event log (FVBEingabe print): the date and its sign-offs, the persons on duty, the events.
-- dataset: Datum
select d.autoid, convert(varchar(10), d.datum, 104) as datum, d.jahr, d.rkvid,
       case when d.quittiert = 1 then 'Ja' else 'Nein' end as quittiert, q.name as quittiertvon,
       case when d.abgezeichnet = 1 then 'Ja' else 'Nein' end as abgezeichnet, a.name as abgezeichnetvon
from t_brandschutzbuch_vb_datum d
left join ixuser q on q.id = d.quittiertvon
left join ixuser a on a.id = d.abgezeichnetvon
where d.autoid = @DatumRefID
-- dataset: Personen
select p.pnr, isnull(rtrim(f.fnam) + ' ' + rtrim(f.vnam), p.pnr) as name, p.von, p.bis, p.von2, p.bis2,
       case when p.krank = 1 then 'Ja' else 'Nein' end as krank, p.kranktext,
       case when p.urlaub = 1 then 'Ja' else 'Nein' end as urlaub, p.urlaubtext, p.beschreibung
from t_brandschutzbuch_vb_personen p
left join t_fms_person f on f.pnr = p.pnr
where p.datumrefid = @DatumRefID
order by name
-- dataset: Veranstaltungen
select v.beschreibung, v.art, v.beginn, v.ende, v.dienstfuehrender, v.pers1, v.pers2, v.pers3, v.begehungum, v.kurtine,
       v.meddienst, v.jurist, v.besucher, v.sicherheitsbeleuchtung, v.bemerkung
from t_brandschutzbuch_vb_abnahmen v
where v.datumrefid = @DatumRefID
order by v.beginn, v.autoid
