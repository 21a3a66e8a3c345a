-- Overview of all logbooks of the chosen year (print menu): per logbook its self-inspections, their defects
-- (all, fixed), the inspection rounds with their defects and the drills.
-- dataset: Brandschutzbuch
select b.rkv_id, b.jahr, l.wirtschaftskoerper, l.strasse, l.hausnr, l.plz, l.ort,
       (select count(*) from t_brandschutzbuch_eigenkontrolle k where k.rkv_id = b.rkv_id and k.jahr = b.jahr) as eigenkontrollen,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
         where k.rkv_id = b.rkv_id and k.jahr = b.jahr and isnull(m.ismangel, 0) <> 0) as maengel,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
         where k.rkv_id = b.rkv_id and k.jahr = b.jahr and isnull(m.ismangel, 0) <> 0 and m.behoben = 1) as maengelbehoben,
       (select count(*) from t_brandschutzbuch_rundgang r where r.rkv_id = b.rkv_id and r.jahr = b.jahr) as rundgaenge,
       (select count(*) from t_brandschutzbuch_rundgangmangel m join t_brandschutzbuch_rundgang r on r.autoid = m.refidrundgang
         where r.rkv_id = b.rkv_id and r.jahr = b.jahr) as rundgangmaengel,
       (select count(*) from t_brandschutzbuch_uebung u where left(u.rkvid, 6) = left(b.rkv_id, 6) and u.jahr = b.jahr and isnull(u.inaktiv, 0) = 0) as uebungen
from (select distinct rkv_id, jahr from t_brandschutzbuch where jahr = @jahr) b
join t_liegenschaft l on l.liegid = left(b.rkv_id, 6)
order by b.rkv_id
