-- The logbooks of the chosen year with what falls in the chosen month: the self-inspections due that month
-- (@monat: its column jan ... dez), the rounds walked and the defects reported in it (@monnr).
-- dataset: Brandschutzbuch
select b.rkv_id, b.jahr, l.wirtschaftskoerper, l.strasse, l.ort,
       (select count(*) from t_brandschutzbuch_eigenkontrolle k where k.rkv_id = b.rkv_id and k.jahr = b.jahr and
          case @monat when 'jan' then k.jan when 'feb' then k.feb when 'mar' then k.mar when 'apr' then k.apr when 'mai' then k.mai when 'jun' then k.jun
                      when 'jul' then k.jul when 'aug' then k.aug when 'sep' then k.sep when 'okt' then k.okt when 'nov' then k.nov else k.dez end = 1) as eigenkontrollen,
       (select count(*) from t_brandschutzbuch_rundgang r where r.rkv_id = b.rkv_id and r.jahr = b.jahr and month(r.rundgangwann) = @monnr) as rundgaenge,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
         where k.rkv_id = b.rkv_id and m.jahr = b.jahr and isnull(m.ismangel, 0) <> 0 and month(m.meldedatum) = @monnr) as maengel
from (select distinct rkv_id, jahr from t_brandschutzbuch where jahr = @jahr) b
join t_liegenschaft l on l.liegid = left(b.rkv_id, 6)
order by b.rkv_id
