-- Inspection rounds of the chosen year per month: all rounds and those without open defects. Its own name is the one
-- the hook BRSMain.ReportData.vb reads: it adds the running total of rounds with open defects, the defects by classification and
-- type, and the month's name.
-- report: Brandschutzbuch - Rundgang Mangel (Summe)
-- dataset: Rundgang
select year(r.rundgangwann) as jahr, month(r.rundgangwann) as monat, count(*) as allerundgaenge,
       sum(case when exists (select 1 from t_brandschutzbuch_rundgangmangel m where m.refidrundgang = r.autoid and isnull(m.behoben, 0) = 0) then 0 else 1 end) as abgrundgaenge,
       0 as gesamtrundgaenge, convert(nvarchar(max), '') as summeklassifizierung, convert(nvarchar(max), '') as summeart,
       convert(nvarchar(20), '') as monatsanzeige
from t_brandschutzbuch_rundgang r
where r.jahr = @jahr and r.rundgangwann is not null
group by year(r.rundgangwann), month(r.rundgangwann)
order by year(r.rundgangwann), month(r.rundgangwann)
