-- Confirmation that a logbook (@id) has no open defect ("keine Mängel"): the property and object and the count
-- of open defects of its self-inspections and rounds; the hook of ucBrandschutzbuch.Printing.vb writes the chosen year.
-- dataset: Brandschutzbuch
select @id as rkv_id, l.liegid, l.wirtschaftskoerper, l.strasse, l.hausnr, l.plz, l.ort,
       isnull((select o.bez from t_objekt o where o.liegid = l.liegid and len(@id) = 10 and o.objid = right(@id, 3)), 'Alle Objekte der Liegenschaft') as objektbez,
       convert(nvarchar(4), null) as jahr,
       (select count(*) from t_brandschutzbuch_eigenkontrollemangel m join t_brandschutzbuch_eigenkontrolle k on k.autoid = m.eigenkontrolleid
         where k.rkv_id = @id and isnull(m.ismangel, 0) <> 0 and isnull(m.behoben, 0) = 0)
     + (select count(*) from t_brandschutzbuch_rundgangmangel m join t_brandschutzbuch_rundgang r on r.autoid = m.refidrundgang
         where r.rkv_id = @id and isnull(m.behoben, 0) = 0) as offenemaengel
from t_liegenschaft l
where l.liegid = left(@id, 6)
