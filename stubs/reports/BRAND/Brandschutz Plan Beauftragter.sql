-- Fire-safety officers of the ticked entries ("Berichte"). The hook BRSMain.ReportData.vb turns the PNR lists into names;
-- for a property's row ("000") it collects the officers of all its objects.
-- dataset: FM_Brandschutz_T_Brandschutz
select b.auto_id, b.liegid, b.objekt_id, l.wirtschaftskoerper, l.strasse, l.hausnr, l.plz, l.ort,
       isnull(o.bez, 'Alle Objekte der Liegenschaft') as objektbez,
       isnull(b.bs_beauf, o.brand_beauf) as bs_beauf, isnull(b.bs_beauf_stv, o.brand_vertret) as bs_beauf_stv,
       b.bs_bsb_gesondert, b.bs_bswart
from t_brandschutz b
join t_liegenschaft l on l.liegid = b.liegid
left join t_objekt o on o.liegid = b.liegid and o.objid = b.objekt_id
where b.auto_id in (@ids)
order by b.liegid, b.objekt_id
