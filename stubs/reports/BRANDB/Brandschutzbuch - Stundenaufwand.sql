-- Hours spent on a logbook ("Stundenaufwand"): per month and officer, as FStundenaufwand lists them.
-- dataset: Stundenaufwand
select s.monat, right(replicate('0', 7) + s.beauftragter, 7) as pnr, dbo.PnrsToNames(right(replicate('0', 7) + s.beauftragter, 7), ';', ', ', '') as beauftragter,
       s.aufwand
from t_brandschutzbuch_stundenaufwand s
where s.brandbuchid = @brandbuchid and s.brandjahr = @jahr and s.liegid = @StundenLiegID and s.objid = @StundenObjID
order by s.autoid
