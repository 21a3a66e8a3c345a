-- Overview of the ticked entries: the entry with its officers (the hook BRSMain.ReportData.vb puts the names of the
-- officers of the object, or of all objects of a property's "000" row, into the BS_ columns) and, second part, the
-- entry's dates with the persons to remind.
-- dataset: LROOE_QRR_Brandschutz
select b.auto_id, b.liegid, b.objekt_id, l.wirtschaftskoerper, l.strasse, l.hausnr, l.plz, l.ort, l.eigentuemer,
       isnull(o.bez, 'Alle Objekte der Liegenschaft') as objektbez,
       isnull(b.bs_beauf, o.brand_beauf) as pnr, convert(nvarchar(max), null) as ident,
       b.bs_bsb_gesondert, b.bs_bswart, b.bs_beauf, b.bs_beauf_stv,
       convert(nvarchar(max), null) as bs_beauf_obj, convert(nvarchar(max), null) as bs_beauf_stv_obj,
       convert(nvarchar(max), null) as bs_ident_ges, convert(nvarchar(max), null) as bs_ident_bswart
from t_brandschutz b
join t_liegenschaft l on l.liegid = b.liegid
left join t_objekt o on o.liegid = b.liegid and o.objid = b.objekt_id
where b.auto_id in (@ids)
order by b.liegid, b.objekt_id
-- dataset: FM_Brandschutz_T_BrandschutzUebersicht_zweiterTeil
select b.auto_id, b.liegid, b.objekt_id, b.perserinnerung, t.tername as termin,
       convert(varchar(10), t.datum1, 104) as letztesdatum, convert(varchar(10), t.erledigungsdt, 104) as naechstesdatum,
       convert(varchar(10), t.erinnerungsdt, 104) as erinnerung
from t_brandschutz b
left join t_fm_termine t on t.bereich = 'Brandschutz' and t.zuid = b.auto_id
where b.auto_id in (@ids)
order by b.liegid, b.objekt_id, t.tername
