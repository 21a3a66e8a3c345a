-- List of the open defects marked ES1 or ES2 of the inspection rounds of the ticked properties, all years.
-- dataset: Maengel
select r.rkv_id, r.jahr, convert(varchar(10), r.rundgangwann, 104) as rundgang, m.autoid, m.beschreibung, m.massnahme, m.art,
       m.klassifizierung, case when m.es1 = 1 then 'X' else '' end as es1, case when m.es2 = 1 then 'X' else '' end as es2,
       m.behebungsverantwortlicher, convert(varchar(10), m.behebungsfrist, 104) as behebungsfrist
from t_brandschutzbuch_rundgangmangel m
join t_brandschutzbuch_rundgang r on r.autoid = m.refidrundgang
where r.rkv_id in (@selrkvids) and isnull(m.behoben, 0) = 0 and (m.es1 = 1 or m.es2 = 1)
order by r.rkv_id, r.jahr, m.autoid
