-- Stand-in for the HOST program's tables and views (the facility-management host is not available here).
-- Only the host tables and views that the plug-in's SQL and code name, with the columns it reads and writes,
-- plus what the host stand-in classes (documents, dates, processes, lookups, sign-in) need to work.
-- The plug-in's own tables (T_Brandschutz*, T_Brandschutzbuch*) are in src/db/schema.sql.
--
-- Apply order on an empty database (psql -v ON_ERROR_STOP=1): src/db/schema.sql, this file, stubs/db/compat.sql.
-- Conventions: unquoted identifiers (fold to lower case); every text column citext (SQL Server compares
-- case-insensitively); bit -> boolean; identity keys -> serial primary key; datetime -> timestamp.
--
-- Column names are chosen so that the plug-in's unqualified column references stay unambiguous in its
-- joins, e.g. T_DOC_EXT has no "id" (Dblayer.vb:154 "COUNT(id) from ixDoc left join T_DOC_EXT"), no
-- path/label/ext (ucBrowser.vb:70) and ixDoc has no rkv_id/categoryid/wid/laufzeit* (Dblayer.vb:159,
-- Dblayer.SupervisorsAndTemplates.vb:353); T_OBJEKT has no objekttyp/aufgelassendatum (BRSMain.ListAndReportWindows.vb:159); T_FM_TERMINE has no
-- jahr (BRSMain.AdminMenu.vb:178).

create extension if not exists citext;

-- ---------------------------------------------------------------------------------------------------------
-- Users and sign-in
-- ---------------------------------------------------------------------------------------------------------

-- Host users. Read: ixuser.name joined on cruid/chuid (Dblayer.vb:334, Dblayer.SupervisorsAndTemplates.vb:33, Dblayer.DefectsAndDates.vb:75),
-- convert(nvarchar,ixuser.id) (Dblayer.ReportsAndEventLog.vb:441). The sign-in stand-in reads id, name, pnr.
create table ixuser (
    id    serial primary key,
    name  citext,
    pnr   citext
);

-- Host security policies: one row per user and object name,
-- optionally limited to one rkv_id (a property id or LIEGID-OBJID). No row = no rights.
create table t_security_policy (
    id          serial primary key,
    userid      integer,
    objectname  citext,
    rkv_id      citext,
    allowread   boolean,
    allowwrite  boolean,
    grouplevel  integer
);

-- ---------------------------------------------------------------------------------------------------------
-- Persons
-- ---------------------------------------------------------------------------------------------------------

-- Employees. PNR is the person number ('0012345'); the plug-in stores ';'-separated PNR lists elsewhere.
-- Read: pnr, ident, fnam (family name), vnam (first name) (BrsPersonAnzeige.vb:171, Dblayer.Permits.vb:161,
-- Dblayer.SelfInspections.vb:112, Dblayer.ReportsAndEventLog.vb:519, BRSMain.ReportData.vb:269). email/hauptnrbez/klappe feed the telephone-directory
-- view below (FMCommon.GetMitarbeiterDaten, Dblayer.ReportsAndEventLog.vb:25-38); virtuell marks placeholder persons
-- (PersonSelector.ShowVirtuellePersonen, ucBrowser.vb:504); handy is the mobile number
-- (FMPerson.GetPersonErweitertByPNR, ucBrandschutzbuch.Printing.vb:176).
create table t_fms_person (
    pnr         citext primary key,
    ident       citext,
    fnam        citext,
    vnam        citext,
    email       citext,
    hauptnrbez  citext,
    klappe      citext,
    handy       citext,
    virtuell    boolean default false
);

-- Telephone directory view of the employees. Read: HauptNrBez by Id = PNR (Dblayer.Permits.vb:218);
-- hauptnrbez, klappe, email (Dblayer.ReportsAndEventLog.vb:25-38 via FMCommon.GetMitarbeiterDaten).
create view t_telvz_vwmitarbeitererw as
    select p.pnr as id,
           p.email,
           p.hauptnrbez,
           p.klappe
      from t_fms_person p;

-- ---------------------------------------------------------------------------------------------------------
-- Properties and objects (buildings)
-- ---------------------------------------------------------------------------------------------------------

-- Properties; liegid is six characters ('001112'). Read: BRSMain.ListAndReportWindows.vb:183-189, 289-294, 324 (address,
-- Wirtschaftskoerper, Objekttyp, Eigentuemer), BRSMain.ListAndReportWindows.vb:159 (AufgelassenDatum: NULL or 0 = still in use),
-- ucEdit.Load.xaml.vb:83, Dblayer.RoundsAndTemplate.vb:351.
create table t_liegenschaft (
    liegid              citext primary key,
    wirtschaftskoerper  citext,
    objekttyp           citext,
    strasse             citext,
    hausnr              citext,
    plz                 citext,
    ort                 citext,
    eigentuemer         citext,
    aufgelassendatum    timestamp
);

-- Objects (buildings) of a property; objid is three characters ('001'; '000' is never a row, it stands for
-- the whole property). brand_beauf / brand_vertret are ';'-separated PNR lists of the fire-safety officers
-- and deputies, written by ucBrowser.vb:254 and ucEdit.Save.xaml.vb:97/110. nutz is the use of the building
-- (search result column "NUTZ", Brandschutz.vb:370, from Dblayer.SelfInspections.vb GetEigenkontrolleSearch "select *").
create table t_objekt (
    liegid         citext,
    objid          citext,
    bez            citext,
    nutz           citext,
    strasse        citext,
    hausnr         citext,
    brand_beauf    citext,
    brand_vertret  citext,
    primary key (liegid, objid)
);

-- Persons responsible for an object in a category ('BSBVorgesetzterVerantwortlicher',
-- 'BSBVorgesetzterVerantwortlicherStv.', 'Firmenemail'; FMObjektLayer.GetObjektVerantwortlicheByKategorie,
-- Dblayer.vb:114, ucBrandschutzbuch.Printing.vb:186); objid '000' = the whole property. E-mails through t_fms_person.
create table t_objekt_verantwortliche (
    id         serial primary key,
    liegid     citext,
    objid      citext,
    kategorie  citext,
    pnr        citext
);

-- ---------------------------------------------------------------------------------------------------------
-- Documents
-- ---------------------------------------------------------------------------------------------------------

-- Document index: one row per stored file. The file is path\label.ext on a share (ucBrowser.vb:70) or,
-- when T_DOC_BIN has a row with the same id, the bytes in the database. name is the display name (also
-- used as file name by FWebCam.vb:161), tooltip a hint, rkvid the key the document is filed under
-- (same value as T_DOC_EXT.rkv_id; written by FAufObjektabhaengigkeit.vb:145, ucBrandschutzbuch.ColumnsAndAdminMenu.vb:323).
create table ixdoc (
    id       serial primary key,
    name     citext,
    path     citext,
    label    citext,
    ext      citext,
    tooltip  citext,
    rkvid    citext,
    crdat    timestamp,
    cruid    integer,
    chdat    timestamp,
    chuid    integer
);

-- Document assignment: which document (docid = ixdoc.id) is filed under which category (701 Brandschutz,
-- 1450 persons/signatures, 1460 rounds), position (wid) and key (rkv_id). Read: Dblayer.vb:314
-- (az, bezeichnung, datum_*), Dblayer.vb:165 and BRSMain.ListAndReportWindows.vb:306 (year(laufzeitvon/laufzeitbis)),
-- Dblayer.ReportsAndEventLog.vb:290 (schlagwoerter like '%Vorschaubild%'), ucBrandschutzbuch.Printing.vb:162 ('Unterschrift;').
-- Written: rkv_id, laufzeitvon, laufzeitbis (ucBrandschutzbuch.ColumnsAndAdminMenu.vb:229-241, FAufObjektabhaengigkeit.vb:140).
-- The datum_* columns are datetimes: convert(date, datum_erinnerung, 104) in
-- FUebersichtBrandschutzEintraege.vb:161 is a plain date cast in SQL Server (the style only applies to
-- strings).
create table t_doc_ext (
    docid             integer primary key,
    categoryid        integer,
    wid               integer,
    rkv_id            citext,
    az                citext,
    bezeichnung       citext,
    schlagwoerter     citext,
    datum_vertrag     timestamp,
    datum_beginn      timestamp,
    datum_ende        timestamp,
    datum_erinnerung  timestamp,
    laufzeitvon       timestamp,
    laufzeitbis       timestamp
);

-- Document contents stored in the database (docid = ixdoc.id). Read: bin.DocId / db.Docid as dbdocid
-- (ucBrowser.vb:70-73, ucRundgang.vb:505-507); DocumentHelper reads data.
create table t_doc_bin (
    docid  integer primary key,
    data   bytea
);

-- ---------------------------------------------------------------------------------------------------------
-- Dates / reminders, processes, lookups, change history
-- ---------------------------------------------------------------------------------------------------------

-- Dates and reminders (FMTerminLayer, PM.Parameters.Termin). One row per (bereich, terkategorie, zuid, zuidtext);
-- tername is the caller's tag ('Brandschutzbuch' for self-inspection months, the date kind for an entry's
-- dates, FMTerminLayer.SaveDates). Read: tername, terkategorie ('Eigenkontrolle-Jänner' ...), terbeschreibung, zuid (id of the
-- record the date belongs to), zuidtext (its rkv key), bereich, erinnerungsdt (Dblayer.Permits.vb:280,
-- Dblayer.SelfInspections.vb:121, BRSMain.AdminMenu.vb:164, FUebersichtBrandschutzEintraege.vb:167/215). Written: zuid/zuidtext
-- (BRSMain.PrintMenu.vb:198, FAufObjektabhaengigkeit.vb:190-208, FDatenuebernahme.vb:187), deleted (Dblayer.vb:220,
-- BRSMain.Panels.vb:266). datum1 (last check), erledigungsdt (next due), intervall1/einheit1 (interval and its
-- unit id) are the Termin values the date-store stand-in keeps (ucEdit.Load.xaml.vb:66-74,
-- ucExterneBrandschutz.vb:326).
create table t_fm_termine (
    id               serial primary key,
    bereich          citext,
    tername          citext,
    terkategorie     citext,
    terbeschreibung  citext,
    zuid             integer,
    zuidtext         citext,
    erinnerungsdt    timestamp,
    datum1           timestamp,
    erledigungsdt    timestamp,
    intervall1       integer,
    einheit1         integer,
    crdat            timestamp,
    cruid            integer,
    chdat            timestamp,
    chuid            integer
);

-- Processes (PMClient). Read: eventsenderid (text; compared with convert(nvarchar, zuid), BRSMain.AdminMenu.vb:173),
-- bereich, subbereich, params (xml: /Termin/ZUIDText, /Termin/ErinnerungsDT, ..., BRSMain.AdminMenu.vb:259-287),
-- statusnum (= 300 BRSMain.AdminMenu.vb:281; <= 30 still open, FAufObjektabhaengigkeit.vb:186). The process engine is
-- a host server and not rebuilt: the row is the process. PMClient writes statusnum 10 (open), 300 (aborted);
-- a closed work order (FMBrandschutz.CloseMangelAuftrag) gets 200 (done).
-- Written: params (FAufObjektabhaengigkeit.vb:179-186).
create table t_pm_evroot (
    id             serial primary key,
    bereich        citext,
    subbereich     citext,
    eventsenderid  citext,
    params         xml,
    statusnum      integer,
    crdat          timestamp,
    cruid          integer,
    chdat          timestamp
);

-- Lookup values (FLookup, LookupBearbeiten, ComboLookupValues, FMCommon.GetLookup). Read: id, display_name,
-- value_str by bereich/subbereich/name (Dblayer.Permits.vb:223-225, 235-238; FRundgangMangel.vb:126).
create table t_fm_lookup (
    id            serial primary key,
    bereich       citext,
    subbereich    citext,
    name          citext,
    display_name  citext,
    value_str     citext,
    value_int     integer,
    sortierung    integer
);

-- Change history written by the host's change tracking. Read: username ('userid@First Last'), tablename,
-- primarykeyvalue (text; joined to integer ids, FDatenHistorie.vb:180-187), type (I/U/D), updatedate,
-- fieldname, oldvalue, newvalue (FDatenHistorie.vb:159-225, Dblayer.EventLogPersonsAndHours.vb:119-128).
create table t_fm_changetracking (
    id               serial primary key,
    username         citext,
    tablename        citext,
    primarykeyvalue  citext,
    type             citext,
    fieldname        citext,
    oldvalue         citext,
    newvalue         citext,
    updatedate       timestamp
);

-- The host's change tracking, done by its database: a row per column that an insert sets, an update changes or a
-- delete removes, in the tables the history window names. The user is "<id>@<first name> <family name>" of the
-- ixuser whose id the connection's setting fm.userid holds (the start sets it when it signs the user in). The
-- trigger's argument names the table's key column.
create function fm_track_change() returns trigger language plpgsql as $$
declare
    o jsonb := case when tg_op <> 'INSERT' then to_jsonb(old) end;
    n jsonb := case when tg_op <> 'DELETE' then to_jsonb(new) end;
    u text := (select concat(ixuser.id, '@', p.vnam, ' ', p.fnam) from ixuser left join t_fms_person p on p.pnr = ixuser.pnr
                where ixuser.id::text = current_setting('fm.userid', true));
begin
    insert into t_fm_changetracking (username, tablename, primarykeyvalue, type, fieldname, oldvalue, newvalue, updatedate)
    select u, tg_table_name, coalesce(n, o) ->> tg_argv[0], left(tg_op, 1), k, o ->> k, n ->> k, localtimestamp
      from jsonb_object_keys(coalesce(n, o)) k
     where o ->> k is distinct from n ->> k;
    return null;
end $$;

do $$
declare t text;
begin
    foreach t in array array['t_brandschutzbuch', 't_brandschutzbuch_eigenkontrolle', 't_brandschutzbuch_eigenkontrolledatum',
                             't_brandschutzbuch_eigenkontrollemangel', 't_brandschutzbuch_eigenkontrollenvorlagen',
                             't_brandschutzbuch_eigenkontrollenvorlagenzuw', 't_brandschutzbuch_eigenkontrollevorgesetzter',
                             't_brandschutzbuch_rundgang', 't_brandschutzbuch_rundgangmangel',
                             't_brandschutzbuch_rundgangmangeluebernahme', 't_brandschutzbuch_uebung'] loop
        execute format('create trigger track after insert or update or delete on %I for each row execute function fm_track_change(''autoid'')', t);
    end loop;
end $$;
create trigger track after insert or update or delete on ixdoc for each row execute function fm_track_change('id');

-- Work orders assigned to records (a view in the host; a table here). Read: auftragid, assign_value_int
-- (the record's id), assign_type ('Brandschutzeigenkontrollmangel', 'Brandschutzrundgangmangel')
-- (Dblayer.DefectsAndDates.vb:73-77, Dblayer.RoundsAndTemplate.vb:110-112). auftragid is the t_pm_evroot id of the work order's process
-- (FMBrandschutz.CreateMangelCreatedPMEvent).
create table atv_auftrag_zuw_typed (
    id                serial primary key,
    auftragid         integer,
    assign_type       citext,
    assign_value_int  integer
);

-- Document categories and their words (positions), created by the plug-in at start (FMDocuments.CreateCategory /
-- CreateWord, Dblayer.vb:19-46).
create table t_doc_category (
    categoryid  integer primary key,
    name        citext,
    key         citext,
    display     citext
);

create table t_doc_word (
    categoryid  integer,
    wid         integer,
    name        citext,
    primary key (categoryid, wid)
);

-- Saved list layouts per plug-in, view, user and column (FMWPFLayer.SaveListenansicht / ApplyListenansicht,
-- BRSMain.ViewAndFilterEvents.vb:16-48).
create table t_fm_listenansicht (
    plugin       citext,
    ansicht      citext,
    userid       integer,
    spalte       citext,
    eigenschaft  citext,
    wert         citext,
    primary key (plugin, ansicht, userid, spalte, eigenschaft)
);
