-- The drills of a logbook line and year (print of ucUebung), as the view lists them.
-- dataset: Uebungen
select convert(varchar(10), u.abgeschlossen, 104) as abgeschlossen, u.beschreibung,
       case when u.raeumungsuebung = 1 then 'Ja' else 'Nein' end as raeumungsuebung,
       case when u.brandschutzuebung = 1 then 'Ja' else 'Nein' end as brandschutzuebung,
       case when u.unterweisung = 1 then 'Ja' else 'Nein' end as unterweisung,
       isnull(u.dauerstunden, 0) as dauerstunden, isnull(u.dauerminuten, 0) as dauerminuten, usr.name as erstelltvon
from t_brandschutzbuch_uebung u
left join ixuser usr on usr.id = u.cruid
where u.brandid = @brandid and u.jahr = @jahr and u.rkvid = @rkvid and isnull(u.inaktiv, 0) = 0
order by u.abgeschlossen
