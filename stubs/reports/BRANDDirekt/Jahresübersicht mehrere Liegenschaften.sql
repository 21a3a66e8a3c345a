-- The self-inspections of the ticked properties in the chosen year, all months; the hook BRSMain.QuarterReportsAndNavigation.vb adds the
-- address (BSBAdresse) and one address row per logbook.
-- dataset: Eigenkontrollen
select k.rkv_id, 'Eigenkontrolle' as unterscheidung, g.obergruppenname, k.inhalt, k.zielsetzung, k.zustaendig,
       k.jan, k.feb, k.mar, k.apr, k.mai, k.jun, k.jul, k.aug, k.sep, k.okt, k.nov, k.dez,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m where m.eigenkontrolleid = k.autoid and isnull(m.ismangel, 0) <> 0 and isnull(m.behoben, 0) = 0) as offenemaengel
from t_brandschutzbuch_eigenkontrolle k
left join t_brandschutzbuch_eigenkontrolleobergruppen g on g.autoid = k.obergrpid
where k.rkv_id in (@selrkvids) and k.jahr = @jahr
order by k.rkv_id, g.sortierung, k.sortierung
