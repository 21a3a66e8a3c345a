-- Evacuation drills of the ticked properties: one row per ticked entry; the hook BRSMain.ReportData.vb replaces them
-- with one row per drill of the property (T_Brandschutzbuch_Uebung).
-- dataset: FM_Brandschutz_T_Brandschutz
select l.objekttyp, b.liegid, b.objekt_id, l.wirtschaftskoerper,
       case when b.bs_raeumungsuebung = 1 then 'Ja' else 'Nein' end as raeumungsuebungerforderlich,
       convert(nvarchar(10), null) as abgeschlossen, convert(nvarchar(4), null) as jahr,
       convert(nvarchar(5), null) as raeumungsuebung, convert(nvarchar(5), null) as raeumungsuebungoebb,
       convert(nvarchar(5), null) as brandschutzuebung, convert(nvarchar(5), null) as unterweisung,
       convert(nvarchar(max), null) as beschreibung
from t_brandschutz b
join t_liegenschaft l on l.liegid = b.liegid
where b.auto_id in (@ids)
order by b.liegid, b.objekt_id
