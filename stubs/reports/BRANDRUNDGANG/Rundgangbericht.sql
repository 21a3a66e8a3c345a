-- The chosen inspection rounds (print of ucRundgang: @rundgangIDs) and their defects; rkv_id-MangelID is the key
-- the defect's photos are filed under (FRundgangMangel.vb), the hook of ucRundgang.vb puts them into DocData1-4.
-- dataset: Rundgang
select r.autoid, r.rkv_id, r.jahr, r.art, r.beschreibung, r.rundgangvonwem, convert(varchar(10), r.rundgangwann, 104) as datum, convert(varchar(8), r.rundgangwann, 108) as uhrzeit,
       r.dauer, r.dauermin, r.kommentar
from t_brandschutzbuch_rundgang r
where r.autoid in (@rundgangIDs)
order by r.rundgangwann
-- dataset: Mangel
select m.refidrundgang, case when len(r.rkv_id) = 10 then r.rkv_id else r.rkv_id + '-000' end as rkv_id, m.autoid as mangelid,
       m.beschreibung, m.massnahme, m.bemerkung, m.art, m.klassifizierung, case when m.es1 = 1 then 'X' else '' end as es1,
       case when m.es2 = 1 then 'X' else '' end as es2, m.behebungsverantwortlicher, convert(varchar(10), m.behebungsfrist, 104) as behebungsfrist,
       case when m.behoben = 1 then 'Ja' else 'Nein' end as behoben, m.raum_id,
       convert(nvarchar(max), null) as docdata1, convert(nvarchar(max), null) as docdata2, convert(nvarchar(max), null) as docdata3, convert(nvarchar(max), null) as docdata4
from t_brandschutzbuch_rundgangmangel m
join t_brandschutzbuch_rundgang r on r.autoid = m.refidrundgang
where m.refidrundgang in (@rundgangIDs)
order by m.refidrundgang, m.autoid
