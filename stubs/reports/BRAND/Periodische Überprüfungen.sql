-- The periodic inspections (dates of the entry: last check, next check, reminder) of the ticked entries with their
-- officers. The hook BRSMain.ReportData.vb turns the PNR lists into names.
-- dataset: FM_Brandschutz_T_Brandschutz
select b.auto_id, b.liegid, b.objekt_id, l.wirtschaftskoerper, isnull(o.bez, 'Alle Objekte der Liegenschaft') as objektbez,
       isnull(b.bs_beauf, o.brand_beauf) as bs_beauf, isnull(b.bs_beauf_stv, o.brand_vertret) as bs_beauf_stv,
       b.bs_bsb_gesondert, b.bs_bswart,
       t.tername as ueberpruefung, convert(varchar(10), t.datum1, 104) as letzteueberpruefung,
       convert(varchar(10), t.erledigungsdt, 104) as naechsteueberpruefung, convert(varchar(10), t.erinnerungsdt, 104) as erinnerung
from t_brandschutz b
join t_liegenschaft l on l.liegid = b.liegid
left join t_objekt o on o.liegid = b.liegid and o.objid = b.objekt_id
left join t_fm_termine t on t.bereich = 'Brandschutz' and t.zuid = b.auto_id
where b.auto_id in (@ids)
order by b.liegid, b.objekt_id, t.tername
