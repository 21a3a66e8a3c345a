-- All defects of the inspection rounds of the ticked properties, open and fixed.
-- dataset: Maengel
select r.rkv_id, r.jahr, convert(varchar(10), r.rundgangwann, 104) as rundgang, m.autoid, m.beschreibung, m.massnahme, m.art,
       m.klassifizierung, m.behebungsverantwortlicher, convert(varchar(10), m.behebungsfrist, 104) as behebungsfrist,
       case when m.behoben = 1 then 'Ja' else 'Nein' end as behoben, convert(varchar(10), m.behobenam, 104) as behobenam
from t_brandschutzbuch_rundgangmangel m
join t_brandschutzbuch_rundgang r on r.autoid = m.refidrundgang
where left(r.rkv_id, 6) in (@liegids)
order by r.rkv_id, r.rundgangwann, m.autoid
