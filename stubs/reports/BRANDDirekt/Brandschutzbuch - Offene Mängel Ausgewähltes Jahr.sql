-- Open defects of the self-inspections and inspection rounds of the ticked properties in the chosen year.
-- dataset: Maengel
select k.rkv_id, 'Eigenkontrolle' as herkunft, m.autoid, m.jahr, k.inhalt as betreff, m.bemerkung as beschreibung, m.massnahmen as massnahme,
       convert(varchar(10), m.meldedatum, 104) as gemeldet, convert(varchar(10), m.erinnerungsdatum, 104) as frist
from t_brandschutzbuch_eigenkontrollemangel m
join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
where k.rkv_id in (@selrkvids) and m.jahr = @jahr and isnull(m.ismangel, 0) <> 0 and isnull(m.behoben, 0) = 0
union all
select r.rkv_id, 'Rundgang', m.autoid, r.jahr, r.beschreibung, m.beschreibung, m.massnahme,
       convert(varchar(10), r.rundgangwann, 104), convert(varchar(10), m.behebungsfrist, 104)
from t_brandschutzbuch_rundgangmangel m
join t_brandschutzbuch_rundgang r on r.autoid = m.refidrundgang
where r.rkv_id in (@selrkvids) and r.jahr = @jahr and isnull(m.behoben, 0) = 0
order by 1, 2, 3
