-- The self-inspections of a logbook and year with a date in the chosen months (print menu of ucEigenkontrolle
-- with "Ausgabe" ticked): {@filter} is the caller's condition on the month dates terJan ... terDez.
-- dataset: Eigenkontrollen
select k.autoid, k.rkv_id, k.jahr, g.obergruppenname, k.inhalt, k.zielsetzung, k.hinweis, k.zustaendig, k.anmerkung,
       k.jan, k.feb, k.mar, k.apr, k.mai, k.jun, k.jul, k.aug, k.sep, k.okt, k.nov, k.dez,
       dbo.PnrsToNames((select pnr + ';' as [text()] from t_brandschutzbuch_eigenkontrolleperson p where p.eigenkontrolleid = k.autoid for xml path('')), ';', ', ', '') as personen,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m where m.eigenkontrolleid = k.autoid and isnull(m.ismangel, 0) <> 0 and isnull(m.behoben, 0) = 0) as offenemaengel
from t_brandschutzbuch_eigenkontrolle k
left join t_brandschutzbuch_eigenkontrolleobergruppen g on g.autoid = k.obergrpid
left join t_fm_termine terJan on terJan.zuid = k.autoid and terJan.zuidtext = k.rkv_id and terJan.terkategorie = 'Eigenkontrolle-Jänner'
left join t_fm_termine terFeb on terFeb.zuid = k.autoid and terFeb.zuidtext = k.rkv_id and terFeb.terkategorie = 'Eigenkontrolle-Februar'
left join t_fm_termine terMar on terMar.zuid = k.autoid and terMar.zuidtext = k.rkv_id and terMar.terkategorie = 'Eigenkontrolle-März'
left join t_fm_termine terApr on terApr.zuid = k.autoid and terApr.zuidtext = k.rkv_id and terApr.terkategorie = 'Eigenkontrolle-April'
left join t_fm_termine terMai on terMai.zuid = k.autoid and terMai.zuidtext = k.rkv_id and terMai.terkategorie = 'Eigenkontrolle-Mai'
left join t_fm_termine terJun on terJun.zuid = k.autoid and terJun.zuidtext = k.rkv_id and terJun.terkategorie = 'Eigenkontrolle-Juni'
left join t_fm_termine terJul on terJul.zuid = k.autoid and terJul.zuidtext = k.rkv_id and terJul.terkategorie = 'Eigenkontrolle-Juli'
left join t_fm_termine terAug on terAug.zuid = k.autoid and terAug.zuidtext = k.rkv_id and terAug.terkategorie = 'Eigenkontrolle-August'
left join t_fm_termine terSep on terSep.zuid = k.autoid and terSep.zuidtext = k.rkv_id and terSep.terkategorie = 'Eigenkontrolle-September'
left join t_fm_termine terOkt on terOkt.zuid = k.autoid and terOkt.zuidtext = k.rkv_id and terOkt.terkategorie = 'Eigenkontrolle-Oktober'
left join t_fm_termine terNov on terNov.zuid = k.autoid and terNov.zuidtext = k.rkv_id and terNov.terkategorie = 'Eigenkontrolle-November'
left join t_fm_termine terDez on terDez.zuid = k.autoid and terDez.zuidtext = k.rkv_id and terDez.terkategorie = 'Eigenkontrolle-Dezember'
where k.rkv_id = @rkv_id and k.jahr = @jahr {@filter}
order by g.sortierung, k.sortierung
