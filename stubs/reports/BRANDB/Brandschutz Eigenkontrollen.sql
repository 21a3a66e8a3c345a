-- The self-inspections of a logbook and year (print menu of ucEigenkontrolle): months due, persons, open defects.
-- dataset: Eigenkontrollen
select k.autoid, k.rkv_id, k.jahr, g.obergruppenname, k.inhalt, k.zielsetzung, k.hinweis, k.zustaendig, k.anmerkung,
       k.jan, k.feb, k.mar, k.apr, k.mai, k.jun, k.jul, k.aug, k.sep, k.okt, k.nov, k.dez,
       dbo.PnrsToNames((select pnr + ';' as [text()] from t_brandschutzbuch_eigenkontrolleperson p where p.eigenkontrolleid = k.autoid for xml path('')), ';', ', ', '') as personen,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m where m.eigenkontrolleid = k.autoid and isnull(m.ismangel, 0) <> 0 and isnull(m.behoben, 0) = 0) as offenemaengel
from t_brandschutzbuch_eigenkontrolle k
left join t_brandschutzbuch_eigenkontrolleobergruppen g on g.autoid = k.obergrpid
where k.rkv_id = @rkv_id and k.jahr = @jahr
order by g.sortierung, k.sortierung
