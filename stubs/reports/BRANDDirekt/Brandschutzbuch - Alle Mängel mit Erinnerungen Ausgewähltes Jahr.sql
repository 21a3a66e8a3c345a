-- All defects of the self-inspections of the ticked properties in the chosen year with their reminder dates.
-- dataset: Maengel
select k.rkv_id, m.autoid, m.jahr, k.inhalt as betreff, m.bemerkung as beschreibung, m.massnahmen as massnahme, m.firma,
       convert(varchar(10), m.meldedatum, 104) as gemeldet, convert(varchar(10), m.erinnerungsdatum, 104) as erinnerung,
       case when m.behoben = 1 then 'Ja' else 'Nein' end as behoben, convert(varchar(10), m.behebungsdatum, 104) as behobenam
from t_brandschutzbuch_eigenkontrollemangel m
join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
where k.rkv_id in (@selrkvids) and m.jahr = @jahr and isnull(m.ismangel, 0) <> 0
order by k.rkv_id, m.erinnerungsdatum, m.autoid
