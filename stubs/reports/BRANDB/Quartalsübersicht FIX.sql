-- The logbook's quarterly report in the layout "Quartalsübersicht FIX": the self-inspections of the year due in any month
-- ({@filter}), the defects closed in the quarter before (@AbgeschlosseneMaengelQuartal/-Year) and the open defects of the year.
-- Its own name is the one the hook of ucBrandschutzbuch.Printing.vb reads: it puts the officer's signature (ParameterFuerVELLENO)
-- into DSUnterschrift.
-- report: Quartalsübersicht VELLENO
-- dataset: Eigenkontrollen
select k.autoid, k.rkv_id, k.jahr, g.obergruppenname, k.inhalt, k.zielsetzung, k.hinweis, k.zustaendig, k.anmerkung,
       k.jan, k.feb, k.mar, k.apr, k.mai, k.jun, k.jul, k.aug, k.sep, k.okt, k.nov, k.dez
from t_brandschutzbuch_eigenkontrolle k
left join t_brandschutzbuch_eigenkontrolleobergruppen g on g.autoid = k.obergrpid
where k.rkv_id = @selrkvids and k.jahr = @jahr and ({@filter})
order by g.sortierung, k.sortierung
-- dataset: AbgeschlosseneMaengel
select k.rkv_id, k.inhalt as betreff, m.bemerkung as beschreibung, m.massnahmen as massnahme, m.firma,
       convert(varchar(10), m.behebungsdatum, 104) as behoben, m.behobenvontext as behobenvon
from t_brandschutzbuch_eigenkontrollemangel m
join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
where k.rkv_id = @selrkvids and m.behoben = 1 and isnull(m.ismangel, 0) <> 0
  and year(m.behebungsdatum) = @AbgeschlosseneMaengelYear and (month(m.behebungsdatum) + 2) / 3 = @AbgeschlosseneMaengelQuartal
order by m.behebungsdatum
-- dataset: OffeneMaengel
select k.rkv_id, k.inhalt as betreff, m.jahr, m.bemerkung as beschreibung, m.massnahmen as massnahme, m.firma,
       convert(varchar(10), m.meldedatum, 104) as gemeldet, convert(varchar(10), m.erinnerungsdatum, 104) as frist
from t_brandschutzbuch_eigenkontrollemangel m
join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
where k.rkv_id = @selrkvids and isnull(m.behoben, 0) = 0 and isnull(m.ismangel, 0) <> 0 and m.jahr = @jahr
order by m.meldedatum
-- dataset: DSUnterschrift
select convert(varbinary(max), null) as unterschrift, convert(nvarchar(20), null) as pnr
