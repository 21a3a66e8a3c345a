-- Stand-in for SQL Server's built-in functions, operators and implicit conversions (and for the host
-- database's own routines in schema dbo), so that the plug-in's T-SQL runs on PostgreSQL with as little
-- query rewriting as possible. This is the server-side half of the compatibility layer; the query-text rewrite in
-- the data-source stand-in does the rest
-- ([x], TOP n, convert(), FOR XML PATH(''), stuff(), PIVOT, CROSS APPLY, "delete T where", the table-variable
-- batch, xml .value(), NULLS FIRST).
--
-- Apply after stubs/db/host.sql and src/db/schema.sql, with psql -v ON_ERROR_STOP=1, as a superuser (the
-- int -> boolean assignment cast updates pg_cast). Function bodies that name tables are checked only when
-- called. Every object below names its callers in src/*.vb.

set check_function_bodies = off;

create schema if not exists dbo;
create schema if not exists sys;

-- ---------------------------------------------------------------------------------------------------------
-- String concatenation with +
-- ---------------------------------------------------------------------------------------------------------

-- 'a' + 'b'; NULL + 'x' is NULL as in SQL Server (CONCAT_NULL_YIELDS_NULL). citext operands resolve here
-- through citext's implicit cast to text. The result is citext, so a concatenation compares
-- case-insensitively like the columns (doc.rkv_id = T_BRANDSCHUTZ.LIEGID + '-' + ..., BRSMain.ListAndReportWindows.vb:306;
-- RKV_ID like '%' + @rkvid + '%', Dblayer.RoundsAndTemplate.vb:367).
-- Caller: Dblayer.RoundsAndTemplate.vb:351  wirtschaftskoerper + ' (' + liegid + ')'
create function tsql_concat(text, text) returns citext
    language sql immutable parallel safe
    as $$ select ($1 || $2)::citext $$;
create operator + (leftarg = text, rightarg = text, function = tsql_concat);

-- ---------------------------------------------------------------------------------------------------------
-- Scalar functions
-- ---------------------------------------------------------------------------------------------------------

-- getdate(): the statement's start time, local, without time zone (datetime).
-- Caller: Dblayer.vb:82  insert into t_brandschutzbuch(..., crdat) values (..., getdate())
create function getdate() returns timestamp
    language sql stable parallel safe
    as $$ select statement_timestamp()::timestamp $$;

-- isnull(a, b) = coalesce(a, b), on any two compatible types.
-- Caller: BRSMain.AdminMenu.vb:124  isnull(obj.BEZ,'Alle Objekte der Liegenschaft')
create function isnull(anycompatible, anycompatible) returns anycompatible
    language sql immutable parallel safe
    as $$ select coalesce($1, $2) $$;

-- isnull(bit column, 0|1): boolean and integer have no common type, so this overload turns the integer
-- into a boolean (0 = false).
-- Caller: Dblayer.SelfInspections.vb:96  isnull(IsMangel,0) <> 0
create function isnull(boolean, integer) returns boolean
    language sql immutable parallel safe
    as $$ select coalesce($1, $2 <> 0) $$;

-- len(x): number of characters without trailing blanks, of text, citext, literals and untyped parameters.
-- Callers: BRSMain.AdminMenu.vb:175  len(zuidtext) > 0 ; FDatenHistorie.vb:164  len(eigendatum.monat)
create function len(text) returns integer
    language sql immutable parallel safe
    as $$ select length(rtrim($1)) $$;

-- charindex(find, search, start): 1-based position of find in search from start (start < 1 counts as 1),
-- 0 when absent; case-insensitive like the SQL Server default collation.
-- Caller: Dblayer.EventLogPersonsAndHours.vb:123  substring(username,charindex('@', username, 0) + 1,len(username))
create function charindex(text, text, integer) returns integer
    language sql immutable parallel safe
    as $$
    select case
               when $3 is null or $3 <= 1 then strpos(lower($2), lower($1))
               when strpos(lower(substr($2, $3)), lower($1)) = 0 then 0
               else strpos(lower(substr($2, $3)), lower($1)) + $3 - 1
           end
    $$;

-- replicate(s, n) = s repeated n times.
-- Caller: Dblayer.EventLogPersonsAndHours.vb:222  RIGHT(REPLICATE('0',7) + Beauftragter,7)
create function replicate(text, integer) returns text
    language sql immutable parallel safe
    as $$ select repeat($1, $2) $$;

-- iif(condition, then, else); a NULL condition gives the else value as in SQL Server.
-- Caller: Dblayer.RoundsAndTemplate.vb:110  iif(zuw.AuftragID is null, 'Auftrag anlegen', '') createAuftrag
create function iif(boolean, anycompatible, anycompatible) returns anycompatible
    language sql immutable parallel safe
    as $$ select case when $1 then $2 else $3 end $$;

-- year(d) / month(d) for timestamp (datetime columns and getdate(); a date casts to it).
-- Callers: Dblayer.SelfInspections.vb:188  Jahr < year(GETDATE()) ; Dblayer.vb:165  year(LaufzeitVon)
create function year(timestamp) returns integer
    language sql immutable parallel safe
    as $$ select extract(year from $1)::integer $$;

-- Callers: BRSMain.ReportData.vb:411  Month(rund.RundgangWann) ; Brandschutz.vb:174  MONTH(GETDATE()) > 1
create function month(timestamp) returns integer
    language sql immutable parallel safe
    as $$ select extract(month from $1)::integer $$;

-- left(date, n): SQL Server converts a date to text as 'yyyy-mm-dd' first.
-- Caller: Dblayer.RoundsAndTemplate.vb:43  left(cast(RundgangWann As Date),7) = '2024-03'
create function left(date, integer) returns text
    language sql immutable parallel safe
    as $$ select left(to_char($1, 'YYYY-MM-DD'), $2) $$;

-- ---------------------------------------------------------------------------------------------------------
-- The host database's own routines (schema dbo)
-- ---------------------------------------------------------------------------------------------------------

-- tsql_split(list, separator): the trimmed, non-empty entries of a separated list with their position.
-- Helper of dbo.spSplitString, dbo.PnrsToNames and dbo.ResolvePNRs below (callers there).
create function tsql_split(list text, separator text) returns table (n bigint, entry citext)
    language sql immutable parallel safe
    as $$
    select t.n, btrim(t.entry)::citext
      from unnest(string_to_array(list, separator)) with ordinality as t(entry, n)
     where btrim(t.entry) <> ''
    $$;

-- dbo.spSplitString(list, separator): one row per entry of a separated list, column PNR, in list order;
-- entries are trimmed and empty entries are left out ("12;;7;" gives 12 and 7). A NULL list gives no rows.
-- Callers: Dblayer.SelfInspections.vb:76  cross apply dbo.spSplitString(pnrs,';') as split ; Dblayer.Permits.vb:204 (GetMelder)
create function dbo.spsplitstring(list text, separator text) returns table (pnr citext)
    language sql immutable parallel safe
    as $$ select s.entry from tsql_split(list, separator) s order by s.n $$;

-- dbo.PnrsToNames(pnrs, separator, outSeparator, unknownText): the names ("Familienname Vorname", as
-- rtrim(fnam) + ' ' + rtrim(vnam) elsewhere in the plug-in) of the persons in a separated PNR list, in list
-- order, joined by outSeparator (an empty outSeparator joins with ', '). A PNR without a T_FMS_Person row
-- shows as unknownText, or as the PNR itself when unknownText is empty. NULL list -> NULL, empty list -> ''.
-- Callers: Dblayer.Permits.vb:135  dbo.PnrsToNames(Auftraggeber,';','','') as AuftraggeberText ;
--          BRSMain.ListAndReportWindows.vb:322  dbo.PnrsToNames(dbo.ResolvePNRs(BS_BSB_gesondert, ';'), ';', ',','')
create function dbo.pnrstonames(pnrs text, separator text, outseparator text, unknowntext text) returns text
    language sql stable parallel safe
    as $$
    select case when pnrs is null then null else
           coalesce((select string_agg(coalesce(nullif(btrim(concat_ws(' ', rtrim(p.fnam::text), rtrim(p.vnam::text))), ''),
                                                case when coalesce(unknowntext, '') = '' then s.entry::text else unknowntext end),
                                       case when coalesce(outseparator, '') = '' then ', ' else outseparator end
                                       order by s.n)
                       from tsql_split(pnrs, separator) s
                       left join t_fms_person p on p.pnr = s.entry), '')
           end
    $$;

-- dbo.ResolvePNRs(pnrs, separator): the PNR list made canonical: entries trimmed, empty entries and repeats
-- dropped (first occurrence kept, case-insensitive); joined by separator. NULL list -> NULL, empty list -> ''.
-- Caller: BRSMain.ListAndReportWindows.vb:322  dbo.ResolvePNRs(BS_BSB_gesondert, ';')
create function dbo.resolvepnrs(pnrs text, separator text) returns text
    language sql stable parallel safe
    as $$
    select case when pnrs is null then null else
           coalesce((select string_agg(r.entry::text, separator order by r.n)
                       from (select distinct on (s.entry) s.entry, s.n
                               from tsql_split(pnrs, separator) s
                              order by s.entry, s.n) r), '')
           end
    $$;

-- spUpdateBrandschutzEigenkontrollePersonen(@FilterLiegID, @FilterObjID): refreshes the persons assigned to
-- the self-inspections (T_Brandschutzbuch_EigenkontrollePerson) of one property/object. The logbook key is
-- LIEGID-OBJID; for OBJID '000' (or empty) the property-wide key LIEGID is covered as well.
--   1. every assignment takes the rkvid and jahr of its self-inspection (after a logbook was copied, moved
--      to object-dependent keys or its year changed);
--   2. assignments under these keys whose self-inspection no longer exists, or with an empty PNR, go;
--   3. a PNR assigned twice to the same self-inspection keeps only its first row.
-- Persons are never added here: an empty selection in ucEigenkontrolle deliberately leaves a
-- self-inspection without persons. Called with CALL (a procedure, so sys.objects lists it as type 'P').
-- Caller: Dblayer.EventLogPersonsAndHours.vb:241  ds.ExcecuteProcedure("spUpdateBrandschutzEigenkontrollePersonen", FilterLiegID, FilterObjID)
--         (after Dblayer.EventLogPersonsAndHours.vb:238 found it in sys.objects); reached from Dblayer.vb:93, ucEigenkontrolle.vb:574.
create procedure spupdatebrandschutzeigenkontrollepersonen(filterliegid text, filterobjid text)
    language plpgsql
    as $$
declare
    v_objid citext := coalesce(nullif(btrim(filterobjid), ''), '000');
    v_keys  citext[];
begin
    v_keys := array[(btrim(filterliegid) || '-' || v_objid)::citext];
    if v_objid = '000' then
        v_keys := v_keys || btrim(filterliegid)::citext;
    end if;

    update t_brandschutzbuch_eigenkontrolleperson p
       set rkvid = e.rkv_id,
           jahr  = e.jahr
      from t_brandschutzbuch_eigenkontrolle e
     where e.autoid = p.eigenkontrolleid
       and e.rkv_id = any (v_keys)
       and (p.rkvid is distinct from e.rkv_id or p.jahr is distinct from e.jahr);

    delete from t_brandschutzbuch_eigenkontrolleperson p
     where p.rkvid = any (v_keys)
       and (coalesce(btrim(p.pnr::text), '') = ''
            or not exists (select 1 from t_brandschutzbuch_eigenkontrolle e where e.autoid = p.eigenkontrolleid));

    delete from t_brandschutzbuch_eigenkontrolleperson p
     using t_brandschutzbuch_eigenkontrolleperson q
     where p.rkvid = any (v_keys)
       and q.eigenkontrolleid = p.eigenkontrolleid
       and q.pnr = p.pnr
       and q.autoid < p.autoid;
end
$$;

-- ---------------------------------------------------------------------------------------------------------
-- Catalog: sys.objects and object_id()
-- ---------------------------------------------------------------------------------------------------------

-- sys.objects: the routines of schemas public and dbo with SQL Server's type codes ('P' procedure, 'FN' function).
-- Caller: Dblayer.EventLogPersonsAndHours.vb:238  SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[spUpdate...]') AND type in (N'P', N'PC')
create view sys.objects as
    select p.oid::integer                                      as object_id,
           p.proname::text                                     as name,
           case when p.prokind = 'p' then 'P' else 'FN' end    as type
      from pg_proc p
      join pg_namespace n on n.oid = p.pronamespace
     where n.nspname in ('public', 'dbo');

-- object_id(name): the object_id of sys.objects for a name written as name, [name], dbo.name or [dbo].[name]
-- (case-insensitive; the schema part is ignored, T-SQL's dbo covers both public and dbo here); NULL when
-- there is no such object.
-- Caller: Dblayer.EventLogPersonsAndHours.vb:238  OBJECT_ID(N'[spUpdateBrandschutzEigenkontrollePersonen]')
create function object_id(text) returns integer
    language sql stable parallel safe
    as $$
    select o.object_id
      from sys.objects o
     where lower(o.name) = lower(regexp_replace(replace(replace(replace($1, '[', ''), ']', ''), '"', ''), '^.*\.', ''))
     order by o.object_id
     limit 1
    $$;

-- ---------------------------------------------------------------------------------------------------------
-- bit columns (boolean) against integers
-- ---------------------------------------------------------------------------------------------------------

-- bit = int compares as numbers (true = 1, false = 0), as SQL Server converts the bit to int.
create function tsql_bool_eq_int(boolean, integer) returns boolean
    language sql immutable parallel safe as $$ select $1::integer = $2 $$;
create function tsql_bool_ne_int(boolean, integer) returns boolean
    language sql immutable parallel safe as $$ select $1::integer <> $2 $$;

-- Caller: Dblayer.RoundsAndTemplate.vb:30  T_Brandschutzbuch_Rundgangmangel.behoben=1 ; Dblayer.Permits.vb:164  InActive = 0
create operator = (leftarg = boolean, rightarg = integer, function = tsql_bool_eq_int,
                   negator = <>, restrict = eqsel, join = eqjoinsel);
-- Caller: Dblayer.SelfInspections.vb:96  isnull(IsMangel,0) <> 0
create operator <> (leftarg = boolean, rightarg = integer, function = tsql_bool_ne_int,
                    negator = =, restrict = neqsel, join = neqjoinsel);

-- int -> boolean as an ASSIGNMENT cast (it is explicit-only in PostgreSQL): INSERT/UPDATE may write 0/1
-- into bit columns, as literals or as integer parameters.
-- Callers: ucUebung.vb:197  update T_Brandschutzbuch_Uebung set inaktiv = 1 ;
--          Dblayer.Permits.vb:176  iu.AddDataParameter("InActive", 1)
update pg_cast set castcontext = 'a'
 where castsource = 'integer'::regtype and casttarget = 'boolean'::regtype;

-- ---------------------------------------------------------------------------------------------------------
-- datetime against integer: AufgelassenDatum = 0 (SQL Server reads int n as 1900-01-01 + n days)
-- ---------------------------------------------------------------------------------------------------------

create function tsql_ts_eq_int(timestamp, integer) returns boolean
    language sql immutable parallel safe
    as $$ select $1 = timestamp '1900-01-01' + make_interval(days => $2) $$;
-- Caller: BRSMain.ListAndReportWindows.vb:159  (AufgelassenDatum is null or AufgelassenDatum = 0)
create operator = (leftarg = timestamp, rightarg = integer, function = tsql_ts_eq_int,
                   restrict = eqsel, join = eqjoinsel);

-- ---------------------------------------------------------------------------------------------------------
-- text against integer (SQL Server converts the text to int): jahr is citext in schema.sql, ids are
-- integer, t_fm_changetracking.primarykeyvalue is text. citext operands reach these operators through
-- citext's implicit cast to text; there is no (citext, integer) candidate besides these, so resolution is
-- unambiguous. Text that is not a number compares as NULL (SQL Server would raise a conversion error).
-- ---------------------------------------------------------------------------------------------------------

create function tsql_num(text) returns numeric
    language sql immutable parallel safe
    as $$ select case when $1 ~ '^\s*[-+]?[0-9]+(\.[0-9]*)?\s*$' then btrim($1)::numeric end $$;

create function tsql_text_eq_int(text, integer) returns boolean language sql immutable parallel safe as $$ select tsql_num($1) =  $2 $$;
create function tsql_text_lt_int(text, integer) returns boolean language sql immutable parallel safe as $$ select tsql_num($1) <  $2 $$;
create function tsql_text_ge_int(text, integer) returns boolean language sql immutable parallel safe as $$ select tsql_num($1) >= $2 $$;
create function tsql_int_eq_text(integer, text) returns boolean language sql immutable parallel safe as $$ select $1 =  tsql_num($2) $$;

-- text = int. Callers: BRSMain.ListAndReportWindows.vb:311  bsb.Jahr=year(getdate()) ;
--                     Dblayer.RoundsAndTemplate.vb:25  substring(RKV_ID,12,5) = T_Brandschutzbuch_Rundgang.AutoID
create operator = (leftarg = text, rightarg = integer, function = tsql_text_eq_int,
                   commutator = =, restrict = eqsel, join = eqjoinsel);
-- text < int. Caller: Dblayer.SelfInspections.vb:188  Jahr < year(GETDATE())
create operator < (leftarg = text, rightarg = integer, function = tsql_text_lt_int,
                   negator = >=, restrict = scalarltsel, join = scalarltjoinsel);
-- text >= int. Caller: BRSMain.AdminMenu.vb:179  jahr >=2014
create operator >= (leftarg = text, rightarg = integer, function = tsql_text_ge_int,
                    negator = <, restrict = scalargesel, join = scalargejoinsel);
-- int = text. Callers: FDatenHistorie.vb:180  eigen.AutoID = track.primarykeyvalue ;
--                     FDatenHistorie.vb:187  ixdoc.id = track.PrimaryKeyValue
create operator = (leftarg = integer, rightarg = text, function = tsql_int_eq_text,
                   commutator = =, restrict = eqsel, join = eqjoinsel);
