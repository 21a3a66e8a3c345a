-- Stand-in for the host's user administration: the user the start signs in (App.config UserId 1) with full
-- rights on the plug-in's security objects. Applied once, when the start creates the database.
insert into ixuser (id, name, pnr) values (1, 'Administrator', '0000001');
select setval('ixuser_id_seq', 1);
insert into t_fms_person (pnr, ident, fnam, vnam) values ('0000001', 'Administrator', 'Administrator', '');
insert into t_security_policy (userid, objectname, allowread, allowwrite, grouplevel)
select 1, o, true, true, 0
  from unnest(array['Brandschutz', 'BrandschutzBuch', 'BrandschutzBuchExtraReports', 'BrandschutzVerwaltung',
                    'BrandschutzBuch2MonateZurueck', 'BrandschutzEintragLoeschen', 'BrandschutzBuchVorlagen',
                    'BrandschutzBuchAddPlan', 'BrandschutzBuchDefBearbeiten', 'BrandschutzBuchKamera',
                    'BrandschutzBuchVeranstaltungsbuch', 'BrandschutzBuchVeranstaltungsbuchVorgesetzter',
                    'BrandschutzBuchVorgesetzter', 'BrandschutzbuchEigenkontrolleMitPersonenzuweisung',
                    'BrandschutzbuchRundgangMangelPflichtfeld', 'BrandschutzbuchStundenaufwand', 'Laenderecht']) as o;
