-- Trainings of the officers, deputies, separate officers and fire wardens of the ticked entries: one row per
-- entry and object (a property's "000" row takes all its objects); the hook BRSMain.ReportData.vb makes one row per person,
-- role and training.
-- dataset: FM_Brandschutz_T_Brandschutz
select b.liegid, b.objekt_id, l.wirtschaftskoerper, o.bez as objektbez,
       o.brand_beauf, o.brand_vertret, b.bs_bsb_gesondert, b.bs_bswart
from t_brandschutz b
join t_liegenschaft l on l.liegid = b.liegid
left join t_objekt o on o.liegid = b.liegid and (b.objekt_id = '000' or o.objid = b.objekt_id)
where b.auto_id in (@ids)
order by b.liegid, b.objekt_id, o.objid
