-- The self-inspections of a logbook and year as a list ("Excel" in the print menu of ucEigenkontrolle), with
-- the months due and the persons assigned.
-- dataset: Eigenkontrollen
select k.rkv_id, k.jahr, g.obergruppenname, k.inhalt, k.zielsetzung, k.hinweis, k.zustaendig, k.anmerkung,
       case when k.jan = 1 then 'X' else '' end as jan, case when k.feb = 1 then 'X' else '' end as feb, case when k.mar = 1 then 'X' else '' end as mar,
       case when k.apr = 1 then 'X' else '' end as apr, case when k.mai = 1 then 'X' else '' end as mai, case when k.jun = 1 then 'X' else '' end as jun,
       case when k.jul = 1 then 'X' else '' end as jul, case when k.aug = 1 then 'X' else '' end as aug, case when k.sep = 1 then 'X' else '' end as sep,
       case when k.okt = 1 then 'X' else '' end as okt, case when k.nov = 1 then 'X' else '' end as nov, case when k.dez = 1 then 'X' else '' end as dez,
       dbo.PnrsToNames((select pnr + ';' as [text()] from t_brandschutzbuch_eigenkontrolleperson p where p.eigenkontrolleid = k.autoid for xml path('')), ';', ', ', '') as personen
from t_brandschutzbuch_eigenkontrolle k
left join t_brandschutzbuch_eigenkontrolleobergruppen g on g.autoid = k.obergrpid
where k.rkv_id = @rkv_id and k.jahr = @jahr
order by g.sortierung, k.sortierung
