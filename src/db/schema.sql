-- Schema of the Brandschutz plug-in's own tables (T_Brandschutz*, T_Brandschutzbuch*) for the PostgreSQL stand-in of SQL Server.
--
-- Conventions: unquoted identifiers (fold to lower case, so T-SQL's mixed-case names resolve);
-- every text column is citext (SQL Server compares case-insensitively); bit -> boolean;
-- identity keys -> serial primary key (new ids are read back with max(autoid));
-- datetime -> timestamp, date -> date where the code stores a picked day only; money/decimal -> numeric.
-- Host tables (T_LIEGENSCHAFT, T_OBJEKT, ixUser, ixDoc, T_DOC_EXT, T_FM_TERMINE, ...) are not defined here.
--
-- Type decisions:
-- * jahr (and Stundenaufwand.brandjahr) is citext in every table. The code writes it as quoted text
--   everywhere ('2024', and '' for template rows: FEigenkontrollenBearbeiten.vb:120 inserts jahr '' with
--   rkv_id 'Vorlage'), binds it as a string parameter, and compares it with text literals; the few
--   comparisons with ints (jahr >= 2014, Jahr < year(getdate()), bsb.Jahr = year(getdate())) rely on the
--   compatibility layer's text/int comparison operators.
-- * T_Brandschutzbuch_EigenkontrolleVorgesetzter.unterscheidung is citext: it is written as an enum value
--   (1/2) but compared as text (unterscheidung='2') and returned in a CASE together with text columns
--   (FDatenHistorie.vb:166), which only works for a text column.
-- * T_Brandschutzbuch_Stundenaufwand.beauftragter is citext: it is fed from an Integer but read as
--   RIGHT(REPLICATE('0',7) + Beauftragter,7), a text concatenation.
-- * kontrollejahr, sortierung, docanzahl, brandbuch, dauer*, ids and *refid columns are integer.
-- * T_Brandschutzbuch_VB_Personen.krank/urlaub default to false: rows are inserted without them and later
--   written back as row("krank").ToString, which would be '' (not a boolean) for NULL.

create extension if not exists citext;

-- Fire-safety entry per property/object (objekt_id '000' = whole property). Bits are written as 'True'/'False'
-- literals (ucEdit.Save.xaml.vb:37-76, Dblayer.RoundsAndTemplate.vb:438); counts and costs are held as text. wirtschaftskoerper,
-- strasse and objekttyp are overwritten on the loaded row in ucEdit.Load.xaml.vb:100-102, so they must exist here.
create table t_brandschutz (
    auto_id                          serial primary key,
    liegid                           citext,
    objekt_id                        citext,
    bs_ordnung                       boolean,
    bs_plan_aktuell                  boolean,
    bs_schulung                      boolean,
    bs_obj_bauweise                  citext,
    bs_anz_bt                        citext,
    bs_blitzschutz                   boolean,
    bs_gefstoffe                     boolean,
    bs_gefstoffe_art                 citext,
    bs_gefstoffe_lagerung            citext,
    bs_gefstoffe_genemigung          boolean,
    bs_gefstoffe_dbl                 boolean,
    bs_gefstoffe_radioaktiv          boolean,
    bs_bma_auto                      boolean,
    bs_geb_geschuetzt                citext,
    bs_bma_standort                  citext,
    bs_bma_fwverb                    boolean,
    bs_interventionszeit             citext,
    bs_loeschilfe                    citext,
    bs_loeschwasser_beschreib        citext,
    bs_loeschwasser_entf             citext,
    bs_naechste_fw                   citext,
    bs_co2_loesch                    boolean,
    bs_lager_eig_ba                  boolean,
    bs_geb_lager_ueberwacht          citext,
    bs_gueter_art                    citext,
    bs_verp_art                      citext,
    bs_verp_lagerung                 boolean,
    bs_verp_lagerung_ort             citext,
    bs_lagerungsart                  citext,
    bs_trafo_vorhanden               boolean,
    bs_bsb_gesondert                 citext,
    bs_bswart                        citext,
    perserinnerung                   citext,
    bs_beauf                         citext,
    bs_beauf_stv                     citext,
    bs_nasssteigltg                  boolean,
    bs_trockensteigltg               boolean,
    bs_anzahlmess                    citext,
    bs_ueberpruefungdurch            citext,
    bs_durchschnittlichekosten       citext,
    bs_vertraglichebindung           boolean,
    bs_brandoptisch                  citext,
    bs_brandthermisch                citext,
    bs_bv_zentrale                   citext,
    bs_bv_ueberpruefungdurch         citext,
    bs_bv_durchschnittlichekosten    citext,
    bs_bv_vertraglichebindung        boolean,
    bs_fl_ueberpruefungdurch         citext,
    bs_fl_durchschnittlichekosten    citext,
    bs_fl_vertraglichebindung        boolean,
    bs_lt_steigleitung               citext,
    bs_lt_entnahmestellen            citext,
    bs_lt_entnahmestellenpro         citext,
    bs_lt_drucksteigerungsanlage     citext,
    bs_lt_ueberpruefungdurch         citext,
    bs_lt_durchschnittlichekosten    citext,
    bs_lt_vertraglichebindung        boolean,
    bs_wand_hydrantanzahl            citext,
    bs_wand_ueberpruefungdurch       citext,
    bs_wand_durchschnittlichekosten  citext,
    bs_wand_vertraglichebindung      boolean,
    bs_spa_anzahl                    citext,
    bs_spa_ueberwachungsflaeche      citext,
    bs_spa_alarm                     citext,
    bs_spa_drucksteigerung           citext,
    bs_spa_ueberpruefungdurch        citext,
    bs_spa_durchschnittlichekosten   citext,
    bs_spa_vertraglichebindung       boolean,
    bs_db_anzahl                     citext,
    bs_db_ueberpruefungdurch         citext,
    bs_db_durchschnittlichekosten    citext,
    bs_db_vertraglichebindung        boolean,
    bs_ga_anzahl                     citext,
    bs_ga_menge                      citext,
    bs_ga_art                        citext,
    bs_ga_ueberpruefungdurch         citext,
    bs_ga_durchschnittlichekosten    citext,
    bs_ga_vertraglichebindung        boolean,
    bs_rwa_anzahl                    citext,
    bs_rwa_hersteller                citext,
    bs_rwa_anzahlco2                 citext,
    bs_rwa_anzahlfenster             citext,
    bs_rwa_anzahlluefter             citext,
    bs_rwa_anzahlventilatoren        citext,
    bs_rwa_ueberpruefungdurch        citext,
    bs_rwa_durchschnittlichekosten   citext,
    bs_rwa_vertraglichebindung       boolean,
    bs_hausalarmvor                  boolean,
    bs_hausalarmautomit              boolean,
    bs_hausalarmautoohne             boolean,
    bs_hausalarmvornur               boolean,
    bs_bt_anzahl                     citext,
    bs_bt_hersteller                 citext,
    bs_bt_ueberpruefungdurch         citext,
    bs_bt_durchschnittlichekosten    citext,
    bs_ft_anzahl                     citext,
    bs_ft_hersteller                 citext,
    bs_ft_ueberpruefungdurch         citext,
    bs_ft_durchschnittlichekosten    citext,
    fluchtwegbeschreibung            citext,
    fluchtwegselbstpruefend          boolean,
    fluchtwegselbstpruefendprotokoll boolean,
    anzahldruckknopf                 citext,
    bs_rwa_anzahlakku                citext,
    fachkundiger                     citext,
    bs_bk_anzahl                     citext,
    bs_bk_thermisch                  boolean,
    bs_bk_elektrisch                 boolean,
    ebefund                          citext,
    bs_bre_anzahlrauch               citext,
    bs_bre_hersteller                citext,
    bs_bre_anzahlbsklappen           citext,
    bs_bre_anzahlventilatoren        citext,
    bs_bre_ueberpruefungdurch        citext,
    bs_bre_vertraglichebindung       boolean,
    bs_ster_anzahlrauch              citext,
    bs_ster_hersteller               citext,
    bs_ster_oeffnungsart             citext,
    bs_ster_anzahlkuppeln            citext,
    bs_ster_anzahlakkus              citext,
    bs_ster_akkutype                 citext,
    bs_ster_ueberpruefungdurch       citext,
    bs_ster_vertraglichebindung      boolean,
    bs_bma_meldenummer               citext,
    bs_bma_equipmentnummer           citext,
    bs_bma_vertragsnummer            citext,
    bs_bma_telnr                     citext,
    bs_bma_smsboxvorhanden           boolean,
    bs_bma_smsboxhersteller          citext,
    bs_bma_smsboxtelnr               citext,
    bs_raeumungsuebung               boolean,
    bs_multisensor                   citext,
    bs_bre_natuerlicherauch          boolean,
    bs_bre_mechanischerauch          boolean,
    bs_bfs_anzahl                    citext,
    bs_fbr_anzahl                    citext,
    bs_brv_anzahl                    citext,
    bs_raa_anzahl                    citext,
    bs_ofa_anzahl                    citext,
    bs_erhebungsbogen                boolean,
    bs_lageplaene                    boolean,
    bs_lageplaene_ka                 boolean,
    bs_beauftr_stv_ka                boolean,
    bs_ordnung_ka                    boolean,
    bs_plan_aktuell_ka               boolean,
    bs_schulung_ka                   boolean,
    bs_schweissbew                   boolean,
    bs_maengel_beseitigt             boolean,
    bs_brandbest                     boolean,
    bs_bma_man                       boolean,
    bs_innenhydranten                boolean,
    bs_sprinkler                     boolean,
    bs_bre                           boolean,
    bs_loeschgruppe                  boolean,
    bs_werks_fw                      boolean,
    bs_bre_ausloesung                boolean,
    wirtschaftskoerper               citext,
    strasse                          citext,
    objekttyp                        citext
);

create table t_brandschutz_schulung (
    id             serial primary key,
    brs_autoid     integer,
    pnr            citext,
    schulungsname  citext,
    objecttype     citext,
    schulungsdt    timestamp
);

-- Logbook lines; rows with rkv_id 'DRARALIO_DEF' are the template (jahr NULL).
create table t_brandschutzbuch (
    autoid        serial primary key,
    rkv_id        citext,
    jahr          citext,
    brandbuch     integer,
    brandnr       citext,
    brandtyp      citext,
    docanzahl     integer,
    brandeintrag  citext,
    link          citext,
    sortierung    integer,
    defid         integer,
    cruid         integer,
    crdat         timestamp
);

create table t_brandschutzbuch_brandabschnitt (
    autoid          serial primary key,
    rkvid           citext,
    brandabschnitt  citext,
    pnrs            citext
);

-- Self-inspections; rkv_id 'Vorlage' marks template items.
create table t_brandschutzbuch_eigenkontrolle (
    autoid         serial primary key,
    rkv_id         citext,
    brandbuchid    integer,
    jahr           citext,
    obergrpid      integer,
    inhalt         citext,
    zielsetzung    citext,
    hinweis        citext,
    sortierung     integer,
    kontrollejahr  integer,
    zustaendig     citext,
    anmerkung      citext,
    jan            boolean,
    feb            boolean,
    mar            boolean,
    apr            boolean,
    mai            boolean,
    jun            boolean,
    jul            boolean,
    aug            boolean,
    sep            boolean,
    okt            boolean,
    nov            boolean,
    dez            boolean,
    cruid          integer,
    crdat          timestamp,
    chuid          integer,
    chdat          timestamp
);

create table t_brandschutzbuch_eigenkontrolledatum (
    autoid            serial primary key,
    eigenkontrolleid  integer,
    monat             citext,
    chuid             integer,
    chdat             timestamp
);

create table t_brandschutzbuch_eigenkontrollemangel (
    autoid            serial primary key,
    eigenkontrolleid  integer,
    jahr              citext,
    bemerkung         citext,
    art               citext,
    meldedatum        timestamp,
    behebungsdatum    date,
    kosten            numeric,
    behoben           boolean,
    erinnerungsdatum  date,
    firma             citext,
    massnahmen        citext,
    ismangel          boolean,
    ishinweis         boolean,
    behobenvontext    citext,
    cruid             integer,
    crdat             timestamp,
    chuid             integer,
    chdat             timestamp
);

create table t_brandschutzbuch_eigenkontrollenormen (
    autoid  serial primary key,
    norm    citext,
    cruid   integer,
    crdat   timestamp,
    chuid   integer,
    chdat   timestamp
);

create table t_brandschutzbuch_eigenkontrolleobergruppen (
    autoid            serial primary key,
    obergruppenname   citext,
    normrefid         integer,
    sortierung        integer
);

create table t_brandschutzbuch_eigenkontrolleperson (
    autoid            serial primary key,
    rkvid             citext,
    jahr              citext,
    eigenkontrolleid  integer,
    pnr               citext,
    cruid             integer,
    crdat             timestamp
);

create table t_brandschutzbuch_eigenkontrollevorgesetzter (
    autoid          serial primary key,
    quartal         citext,
    rkv_id          citext,
    jahr            citext,
    unterscheidung  citext,
    anmerkung       citext,
    cruid           integer,
    crdat           timestamp
);

create table t_brandschutzbuch_eigenkontrollenvorlagen (
    autoid         serial primary key,
    vorlagenname   citext,
    cruid          integer,
    crdat          timestamp
);

create table t_brandschutzbuch_eigenkontrollenvorlagenzuw (
    autoid             serial primary key,
    vorlagenid         integer,
    eigenkontrollenid  integer,
    jan                boolean,
    feb                boolean,
    mar                boolean,
    apr                boolean,
    mai                boolean,
    jun                boolean,
    jul                boolean,
    aug                boolean,
    sep                boolean,
    okt                boolean,
    nov                boolean,
    dez                boolean,
    cruid              integer,
    crdat              timestamp
);

-- Hot-work permits (soft-deleted with inactive = 1).
create table t_brandschutzbuch_freigabeschein (
    autoid                          serial primary key,
    freigabescheinreference         integer,
    auftraggeber                    citext,
    arbeitsort                      citext,
    arbeitsbereich                  citext,
    art                             integer,
    taetigkeit                      citext,
    startdatum                      timestamp,
    startdatumvon                   timestamp,
    startdatumbis                   timestamp,
    enddatum                        timestamp,
    enddatumvon                     timestamp,
    enddatumbis                     timestamp,
    firmadurchfuehrenden            citext,
    nameverantdurchfuehrenden       citext,
    eigenfirmadurchfuehrenden       citext,
    eigennameverantdurchfuehrenden  citext,
    brandrisiko                     integer,
    brandsicherheitswachename       citext,
    brandsicherheitswachegruppe     integer,
    brandsicherheitswachezeit       integer,
    brandschutzmassnahmen           citext,
    freigabegiltbisdatum            timestamp,
    melderbedienungsgruppen         citext,
    freigabename                    citext,
    kontrollorgan                   boolean,
    kontrollorganname               citext,
    kontrollorgandatum              timestamp,
    nachkontrolledauer              integer,
    inactive                        boolean,
    crdat                           timestamp,
    cruid                           integer,
    chdat                           timestamp,
    chuid                           integer
);

create table t_brandschutzbuch_freigabeschein_massnahmen (
    id                serial primary key,
    freigabescheinid  integer,
    lookupid          integer,
    inactive          boolean,
    crdat             timestamp,
    cruid             integer,
    chdat             timestamp,
    chuid             integer
);

create table t_brandschutzbuch_freigabeschein_nachkontrolle (
    autoid            serial primary key,
    freigabescheinid  integer,
    datum             timestamp,
    pnr               citext,
    kommentar         citext,
    inactive          boolean,
    crdat             timestamp,
    cruid             integer,
    chdat             timestamp,
    chuid             integer
);

-- Inspection rounds and their defects.
create table t_brandschutzbuch_rundgang (
    autoid          serial primary key,
    rkv_id          citext,
    jahr            citext,
    brandbuchid     integer,
    art             citext,
    beschreibung    citext,
    rundgangvonwem  citext,
    rundgangwann    timestamp,
    dauer           integer,
    dauermin        integer,
    kommentar       citext,
    cruid           integer,
    crdat           timestamp,
    chuid           integer,
    chdat           timestamp
);

create table t_brandschutzbuch_rundgangmangel (
    autoid                        serial primary key,
    refidrundgang                 integer,
    beschreibung                  citext,
    massnahme                     citext,
    bemerkung                     citext,
    behobenvon                    citext,
    behobenam                     date,
    behebungsfrist                date,
    es1                           boolean,
    es2                           boolean,
    behoben                       boolean,
    art                           citext,
    klassifizierung               citext,
    behebungsverantwortlicher     citext,
    behebungsverantwortlicherpnr  citext,
    raum_id                       citext,
    cruid                         integer,
    crdat                         timestamp,
    chuid                         integer,
    chdat                         timestamp
);

create table t_brandschutzbuch_rundgangmangeluebernahme (
    autoid          serial primary key,
    vonrundgangid   integer,
    nachrundgangid  integer,
    mangelid        integer,
    cruid           integer,
    crdat           timestamp
);

create table t_brandschutzbuch_stundenaufwand (
    autoid        serial primary key,
    brandbuchid   integer,
    brandjahr     citext,
    liegid        citext,
    objid         citext,
    beauftragter  citext,
    monat         citext,
    aufwand       numeric,
    cruid         integer,
    crdat         timestamp,
    chuid         integer,
    chdat         timestamp
);

-- Drills.
create table t_brandschutzbuch_uebung (
    autoid               serial primary key,
    brandid              integer,
    jahr                 citext,
    rkvid                citext,
    abgeschlossen        date,
    beschreibung         citext,
    raeumungsuebung      boolean,
    brandschutzuebung    boolean,
    unterweisung         boolean,
    raeumungsuebungoebb  boolean,
    inaktiv              boolean,
    dauerstunden         integer,
    dauerminuten         integer,
    cruid                integer,
    crdat                timestamp,
    chuid                integer,
    chdat                timestamp
);

-- Event log (Veranstaltungsbuch): dates, events, persons on duty, person pools.
create table t_brandschutzbuch_vb_datum (
    autoid           serial primary key,
    datum            date,
    jahr             citext,
    rkvid            citext,
    quittiert        boolean,
    quittiertvon     integer,
    abgezeichnet     boolean,
    abgezeichnetvon  integer,
    cruid            integer,
    crdat            timestamp,
    chuid            integer,
    chdat            timestamp
);

create table t_brandschutzbuch_vb_abnahmen (
    autoid                  serial primary key,
    datumrefid              integer,
    beschreibung            citext,
    art                     citext,
    beginn                  citext,
    ende                    citext,
    dienstfuehrender        citext,
    pers1                   citext,
    pers2                   citext,
    pers3                   citext,
    begehungum              citext,
    kurtine                 citext,
    meddienst               citext,
    jurist                  citext,
    bemerkung               citext,
    besucher                citext,
    sicherheitsbeleuchtung  citext,
    cruid                   integer,
    crdat                   timestamp,
    chuid                   integer,
    chdat                   timestamp
);

create table t_brandschutzbuch_vb_personen (
    autoid        serial primary key,
    datumrefid    integer,
    pnr           citext,
    von           citext,
    bis           citext,
    von2          citext,
    bis2          citext,
    krank         boolean default false,
    urlaub        boolean default false,
    kranktext     citext,
    urlaubtext    citext,
    beschreibung  citext,
    cruid         integer,
    crdat         timestamp,
    chuid         integer,
    chdat         timestamp
);

create table t_brandschutzbuch_vb_vorlagen (
    autoid        serial primary key,
    vorlagenname  citext,
    pnr           citext,
    cruid         integer,
    crdat         timestamp,
    chuid         integer,
    chdat         timestamp
);
