-- The year's overview for the properties of one fire-safety officer (@Lids: the properties whose objects name
-- the officer).
-- dataset: Brandschutzbuch
select b.rkv_id, b.jahr, l.wirtschaftskoerper, l.strasse, l.hausnr, l.plz, l.ort,
       (select count(*) from t_brandschutzbuch_eigenkontrolle k where k.rkv_id = b.rkv_id and k.jahr = b.jahr) as eigenkontrollen,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
         where k.rkv_id = b.rkv_id and k.jahr = b.jahr and isnull(m.ismangel, 0) <> 0) as maengel,
       (select count(*) from t_brandschutzbuch_rundgang r where r.rkv_id = b.rkv_id and r.jahr = b.jahr) as rundgaenge
from (select distinct rkv_id, jahr from t_brandschutzbuch where jahr = @jahr and left(rkv_id, 6) in (@Lids)) b
join t_liegenschaft l on l.liegid = left(b.rkv_id, 6)
order by b.rkv_id
