-- Open defects of the ticked properties, of the inspection rounds and of the self-inspections. rkv_id-autoid is
-- the key the defect's photos are filed under (rounds: the logbook's ten-character key, FRundgangMangel.vb; self-
-- inspections: the logbook's key, FMangel.vb); the hook BRSMain.ReportData.vb puts the photos into DocData1-4 (rounds) and
-- EKDocData1-4 (self-inspections).
-- dataset: OffeneMaengel
select 'Rundgang' as herkunft, case when len(r.rkv_id) = 10 then r.rkv_id else r.rkv_id + '-000' end as rkv_id, m.autoid,
       r.jahr, convert(varchar(10), r.rundgangwann, 104) as datum, m.beschreibung, m.massnahme, m.art, m.klassifizierung,
       convert(varchar(10), m.behebungsfrist, 104) as behebungsfrist,
       convert(nvarchar(max), null) as docdata1, convert(nvarchar(max), null) as docdata2, convert(nvarchar(max), null) as docdata3, convert(nvarchar(max), null) as docdata4,
       convert(nvarchar(max), null) as ekdocdata1, convert(nvarchar(max), null) as ekdocdata2, convert(nvarchar(max), null) as ekdocdata3, convert(nvarchar(max), null) as ekdocdata4
from t_brandschutzbuch_rundgangmangel m
join t_brandschutzbuch_rundgang r on r.autoid = m.refidrundgang
where left(r.rkv_id, 6) in (@liegids) and isnull(m.behoben, 0) = 0
union all
select 'Eigenkontrolle', k.rkv_id, m.autoid, m.jahr, convert(varchar(10), m.meldedatum, 104), k.inhalt + ': ' + isnull(m.bemerkung, ''), m.massnahmen, m.art, null,
       convert(varchar(10), m.erinnerungsdatum, 104), null, null, null, null, null, null, null, null
from t_brandschutzbuch_eigenkontrollemangel m
join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
where left(k.rkv_id, 6) in (@liegids) and isnull(m.ismangel, 0) <> 0 and isnull(m.behoben, 0) = 0
order by 1, 2, 3
