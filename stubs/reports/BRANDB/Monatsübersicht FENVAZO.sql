-- The logbook's month report in the layout "Monatsübersicht FENVAZO" (months): the self-inspections due in the month ({@filter}:
-- its column, e.g. mar=1) with the day they were done, and the defects reported in the month (@Monat).
-- dataset: Eigenkontrollen
select k.autoid, k.rkv_id, k.jahr, g.obergruppenname, k.inhalt, k.zielsetzung, k.hinweis, k.zustaendig, k.anmerkung,
       k.jan, k.feb, k.mar, k.apr, k.mai, k.jun, k.jul, k.aug, k.sep, k.okt, k.nov, k.dez,
       (select max(convert(varchar(10), d.chdat, 104)) from t_brandschutzbuch_eigenkontrolledatum d where d.eigenkontrolleid = k.autoid
         and d.monat = case @Monat when '1' then 'Jänner' when '2' then 'Februar' when '3' then 'März' when '4' then 'April' when '5' then 'Mai' when '6' then 'Juni'
                                   when '7' then 'Juli' when '8' then 'August' when '9' then 'September' when '10' then 'Oktober' when '11' then 'November' else 'Dezember' end) as erledigtam
from t_brandschutzbuch_eigenkontrolle k
left join t_brandschutzbuch_eigenkontrolleobergruppen g on g.autoid = k.obergrpid
where k.rkv_id = @selrkvids and k.jahr = @jahr and ({@filter})
order by g.sortierung, k.sortierung
-- dataset: Maengel
select k.inhalt as betreff, m.bemerkung as beschreibung, m.massnahmen as massnahme, convert(varchar(10), m.meldedatum, 104) as gemeldet,
       case when m.behoben = 1 then 'Ja' else 'Nein' end as behoben
from t_brandschutzbuch_eigenkontrollemangel m
join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
where k.rkv_id = @selrkvids and m.jahr = @jahr and month(m.meldedatum) = @Monat and isnull(m.ismangel, 0) <> 0
order by m.meldedatum
