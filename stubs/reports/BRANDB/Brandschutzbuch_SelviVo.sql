-- The logbook of a property or object and year ("Brandschutzbuch"): its lines, the documents filed at them
-- (@CatId/@Wid; keys "<logbook>-Buch-<line>", whose first @CntFuerKat characters are "<logbook>-B") and the plans;
-- the hook of ucBrandschutzbuch.Printing.vb adds the plans of the host's FMS tree (or of the customer's plan folder).
-- dataset: FM_Brandschutz_T_Brandschutzbuch
select b.autoid, b.rkv_id, b.jahr, b.brandbuch, b.brandnr, b.brandtyp, b.brandeintrag, b.link, b.docanzahl, b.sortierung
from t_brandschutzbuch b
where b.rkv_id = @selrkvids and b.jahr = @jahr and b.brandbuch = @brandbuchid
order by b.sortierung, b.brandnr
-- dataset: FM_Brandschutz_T_BranschutzbuchDokumente
select d.rkv_id, d.bezeichnung, d.az, convert(varchar(10), d.laufzeitvon, 104) as laufzeitvon, convert(varchar(10), d.laufzeitbis, 104) as laufzeitbis
from t_doc_ext d
where d.categoryid = @CatId and d.wid = @Wid and left(d.rkv_id, @CntFuerKat) = @selrkvids + '-B'
order by d.rkv_id, d.bezeichnung
-- dataset: FM_Brandschutz_T_BranschutzbuchPlan
select convert(nvarchar(260), null) as dwgname
where 1 = 0
