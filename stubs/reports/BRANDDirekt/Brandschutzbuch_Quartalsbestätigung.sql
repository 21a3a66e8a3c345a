-- Confirmation of the supervisor's quarterly sign-off (FVorgesetzter): the signing supervisor (@PNRUser), the
-- property and object (@LiegID, @ObjektID) and the sign-offs of its logbook.
-- dataset: Vorgesetzter
select p.pnr, p.ident, p.fnam, p.vnam, p.email
from t_fms_person p
where p.pnr = @PNRUser
-- dataset: Objekt
select l.liegid, l.wirtschaftskoerper, l.strasse, l.hausnr, l.plz, l.ort, isnull(o.bez, 'Alle Objekte der Liegenschaft') as objektbez
from t_liegenschaft l
left join t_objekt o on o.liegid = l.liegid and o.objid = @ObjektID
where l.liegid = @LiegID
-- dataset: Quittierungen
select v.rkv_id, v.jahr, v.quartal, v.anmerkung, u.name as quittiertvon, convert(varchar(10), v.crdat, 104) as quittiertam
from t_brandschutzbuch_eigenkontrollevorgesetzter v
left join ixuser u on u.id = v.cruid
where left(v.rkv_id, 6) = @LiegID and (len(v.rkv_id) = 6 or right(v.rkv_id, 3) = @ObjektID)
order by v.jahr, v.quartal
