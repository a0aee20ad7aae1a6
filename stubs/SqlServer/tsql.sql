-- Stand-in for Microsoft SQL Server: the T-SQL behaviour that PostgreSQL lacks, created in every database
-- the stand-in serves. Schema tsql is searched before pg_catalog (search_path public, tsql, pg_catalog), so
-- its operators (string = and LIKE without regard to case or trailing blanks, bit = int, text = number,
-- + joining strings) and its functions (GETDATE, DATEADD, LEN, ...) win over PostgreSQL's own.
-- Statements are separated by lines holding only ";;". Every statement can run again.
CREATE SCHEMA IF NOT EXISTS tsql
;;
CREATE TABLE IF NOT EXISTS tsql.cols (tbl text NOT NULL, col text NOT NULL, spelling text, typ text, PRIMARY KEY (tbl, col))
;;
CREATE TABLE IF NOT EXISTS tsql.procs (name text PRIMARY KEY, spelling text, params text, body text)
;;
-- the collation of the string columns the stand-in creates: SQL Server's CI_AS (=, GROUP BY, DISTINCT, UNION and
-- keys without regard to case). PostgreSQL can't search substrings in it: the functions below use "default" there.
CREATE COLLATION IF NOT EXISTS tsql.ci (provider = icu, locale = 'und-u-ks-level2', deterministic = false)
;;
CREATE OR REPLACE FUNCTION tsql.mkop(op text, l text, r text, fn text) RETURNS void LANGUAGE plpgsql
SET search_path = pg_catalog AS $$
BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprnamespace = 'tsql'::regnamespace AND oprname = op
                 AND oprleft = l::regtype AND oprright = r::regtype) THEN
    EXECUTE format('CREATE OPERATOR tsql.%s (LEFTARG = %s, RIGHTARG = %s, FUNCTION = %s)', op, l, r, fn);
  END IF;
END $$
;;
CREATE OR REPLACE FUNCTION tsql.mkcast(s text, t text, how text) RETURNS void LANGUAGE plpgsql
SET search_path = pg_catalog AS $$
BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_cast WHERE castsource = s::regtype AND casttarget = t::regtype) THEN
    EXECUTE format('CREATE CAST (%s AS %s) %s', s, t, how);
  END IF;
END $$
;;
-- strings: = <> LIKE without regard to case; = <> without regard to trailing blanks
CREATE OR REPLACE FUNCTION tsql.t_eq(text, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT lower(rtrim($1)) OPERATOR(pg_catalog.=) lower(rtrim($2)) $$
;;
CREATE OR REPLACE FUNCTION tsql.t_ne(text, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT lower(rtrim($1)) OPERATOR(pg_catalog.<>) lower(rtrim($2)) $$
;;
CREATE OR REPLACE FUNCTION tsql.like_re(p text) RETURNS text LANGUAGE plpgsql IMMUTABLE STRICT
SET search_path = pg_catalog AS $$
DECLARE r text := '^'; c text; inb boolean := false;
BEGIN
  FOR i IN 1 .. length(p) LOOP
    c := substr(p, i, 1);
    IF inb THEN
      IF c = ']' THEN inb := false; END IF;
      r := r || CASE WHEN c = '\' THEN '\\' ELSE c END;
    ELSIF c = '[' THEN inb := true; r := r || c;
    ELSIF c = '%' THEN r := r || '.*';
    ELSIF c = '_' THEN r := r || '.';
    ELSIF strpos('.^$*+?(){}|\', c) > 0 THEN r := r || '\' || c;
    ELSE r := r || c;
    END IF;
  END LOOP;
  RETURN r || '$';
END $$
;;
CREATE OR REPLACE FUNCTION tsql.t_like(text, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN strpos($2 COLLATE "default", '[') = 0 THEN $1 COLLATE "default" ILIKE $2 ESCAPE ''
              ELSE $1 COLLATE "default" ~* tsql.like_re($2 COLLATE "default") END $$
;;
CREATE OR REPLACE FUNCTION tsql.t_nlike(text, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT NOT tsql.t_like($1, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.b_eq(bpchar, bpchar) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_eq($1::text, $2::text) $$
;;
CREATE OR REPLACE FUNCTION tsql.b_ne(bpchar, bpchar) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_ne($1::text, $2::text) $$
;;
CREATE OR REPLACE FUNCTION tsql.b_like(bpchar, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_like($1::text, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.b_nlike(bpchar, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_nlike($1::text, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.t_cat(text, text) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT $1 OPERATOR(pg_catalog.||) $2 $$
;;
SELECT tsql.mkop('=', 'text', 'text', 'tsql.t_eq'), tsql.mkop('<>', 'text', 'text', 'tsql.t_ne'),
       tsql.mkop('=', 'bpchar', 'bpchar', 'tsql.b_eq'), tsql.mkop('<>', 'bpchar', 'bpchar', 'tsql.b_ne'),
       tsql.mkop('~~', 'text', 'text', 'tsql.t_like'), tsql.mkop('!~~', 'text', 'text', 'tsql.t_nlike'),
       tsql.mkop('~~', 'bpchar', 'text', 'tsql.b_like'), tsql.mkop('!~~', 'bpchar', 'text', 'tsql.b_nlike'),
       tsql.mkop('+', 'text', 'text', 'tsql.t_cat')
;;
-- text compared with numbers: the text is converted (as SQL Server does; '' counts as 0)
CREATE OR REPLACE FUNCTION tsql.tonum(text) RETURNS numeric LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN btrim($1) OPERATOR(pg_catalog.=) '' THEN 0 ELSE btrim($1)::numeric END $$
;;
DO $$
DECLARE o text; f text;
BEGIN
  FOREACH o IN ARRAY ARRAY['=', '<>', '<', '>', '<=', '>='] LOOP
    f := CASE o WHEN '=' THEN 'eq' WHEN '<>' THEN 'ne' WHEN '<' THEN 'lt' WHEN '>' THEN 'gt' WHEN '<=' THEN 'le' ELSE 'ge' END;
    EXECUTE format('CREATE OR REPLACE FUNCTION tsql.tn_%s(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS '
      '$f$ SELECT tsql.tonum($1) OPERATOR(pg_catalog.%s) $2 $f$', f, o);
    EXECUTE format('CREATE OR REPLACE FUNCTION tsql.nt_%s(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS '
      '$f$ SELECT $1 OPERATOR(pg_catalog.%s) tsql.tonum($2) $f$', f, o);
    PERFORM tsql.mkop(o, 'text', 'numeric', 'tsql.tn_' || f), tsql.mkop(o, 'numeric', 'text', 'tsql.nt_' || f);
  END LOOP;
END $$
;;
-- text and numbers added or subtracted: the text is read as a number
CREATE OR REPLACE FUNCTION tsql.tn_add(text, numeric) RETURNS numeric LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.tonum($1) + $2 $$
;;
CREATE OR REPLACE FUNCTION tsql.nt_add(numeric, text) RETURNS numeric LANGUAGE sql IMMUTABLE AS $$ SELECT $1 + tsql.tonum($2) $$
;;
CREATE OR REPLACE FUNCTION tsql.tn_sub(text, numeric) RETURNS numeric LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.tonum($1) - $2 $$
;;
CREATE OR REPLACE FUNCTION tsql.nt_sub(numeric, text) RETURNS numeric LANGUAGE sql IMMUTABLE AS $$ SELECT $1 - tsql.tonum($2) $$
;;
SELECT tsql.mkop('+', 'text', 'numeric', 'tsql.tn_add'), tsql.mkop('+', 'numeric', 'text', 'tsql.nt_add'),
       tsql.mkop('-', 'text', 'numeric', 'tsql.tn_sub'), tsql.mkop('-', 'numeric', 'text', 'tsql.nt_sub')
;;
-- bit columns compared with 1/0
CREATE OR REPLACE FUNCTION tsql.bi_eq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT $1 OPERATOR(pg_catalog.=) ($2 <> 0) $$
;;
CREATE OR REPLACE FUNCTION tsql.bi_ne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT $1 OPERATOR(pg_catalog.<>) ($2 <> 0) $$
;;
CREATE OR REPLACE FUNCTION tsql.ib_eq(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT ($1 <> 0) OPERATOR(pg_catalog.=) $2 $$
;;
CREATE OR REPLACE FUNCTION tsql.ib_ne(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT ($1 <> 0) OPERATOR(pg_catalog.<>) $2 $$
;;
-- datetime + number of days
CREATE OR REPLACE FUNCTION tsql.ts_addn(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
$$ SELECT $1 + $2 * interval '1 day' $$
;;
CREATE OR REPLACE FUNCTION tsql.ts_subn(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
$$ SELECT $1 - $2 * interval '1 day' $$
;;
-- numbers compared with LIKE are read as text
CREATE OR REPLACE FUNCTION tsql.n_like(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_like($1::text, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.n_nlike(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_nlike($1::text, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.nn_like(numeric, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_like($1::text, $2::text) $$
;;
CREATE OR REPLACE FUNCTION tsql.tn_like(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_like($1, $2::text) $$
;;
CREATE OR REPLACE FUNCTION tsql.tn_nlike(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.t_nlike($1, $2::text) $$
;;
SELECT tsql.mkop('~~', 'numeric', 'text', 'tsql.n_like'), tsql.mkop('!~~', 'numeric', 'text', 'tsql.n_nlike'),
       tsql.mkop('~~', 'text', 'numeric', 'tsql.tn_like'), tsql.mkop('!~~', 'text', 'numeric', 'tsql.tn_nlike'),
       tsql.mkop('~~', 'numeric', 'numeric', 'tsql.nn_like')
;;
SELECT tsql.mkop('=', 'boolean', 'integer', 'tsql.bi_eq'), tsql.mkop('<>', 'boolean', 'integer', 'tsql.bi_ne'),
       tsql.mkop('=', 'integer', 'boolean', 'tsql.ib_eq'), tsql.mkop('<>', 'integer', 'boolean', 'tsql.ib_ne'),
       tsql.mkop('+', 'timestamp', 'numeric', 'tsql.ts_addn'), tsql.mkop('-', 'timestamp', 'numeric', 'tsql.ts_subn')
;;
-- conversions SQL Server makes on assignment (text into number/date/bit columns, 1/0 into bit columns)
-- and datetime <-> float (days since 1900-01-01)
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'integer'::regtype AND casttarget = 'boolean'::regtype
;;
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'boolean'::regtype AND casttarget = 'integer'::regtype
;;
CREATE OR REPLACE FUNCTION tsql.ts2float(timestamp) RETURNS double precision LANGUAGE sql IMMUTABLE AS
$$ SELECT extract(epoch FROM $1 - timestamp '1900-01-01')::double precision / 86400 $$
;;
CREATE OR REPLACE FUNCTION tsql.float2ts(double precision) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
$$ SELECT timestamp '1900-01-01' + $1 * interval '1 day' $$
;;
CREATE OR REPLACE FUNCTION tsql.num2ts(numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
$$ SELECT timestamp '1900-01-01' + $1 * interval '1 day' $$
;;
CREATE OR REPLACE FUNCTION tsql.int2ts(integer) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
$$ SELECT timestamp '1900-01-01' + $1 * interval '1 day' $$
;;
CREATE OR REPLACE FUNCTION tsql.num2bool(numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT $1 <> 0 $$
;;
CREATE OR REPLACE FUNCTION tsql.small2bool(smallint) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT $1 <> 0 $$
;;
-- '' is 0 for the integer types and float, false for bit and 1900-01-01 for datetime, as in SQL Server
CREATE OR REPLACE FUNCTION tsql.text2int(text) RETURNS integer LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN btrim($1) OPERATOR(pg_catalog.=) '' THEN 0 ELSE btrim($1)::numeric::integer END $$
;;
CREATE OR REPLACE FUNCTION tsql.text2small(text) RETURNS smallint LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN btrim($1) OPERATOR(pg_catalog.=) '' THEN 0 ELSE btrim($1)::numeric::smallint END $$
;;
CREATE OR REPLACE FUNCTION tsql.text2big(text) RETURNS bigint LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN btrim($1) OPERATOR(pg_catalog.=) '' THEN 0 ELSE btrim($1)::numeric::bigint END $$
;;
CREATE OR REPLACE FUNCTION tsql.text2bool(text) RETURNS boolean LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN lower(btrim($1)) IN ('', '0', 'f', 'false', 'n', 'no', 'off') THEN false
              WHEN lower(btrim($1)) IN ('1', 't', 'true', 'y', 'yes', 'on') THEN true END $$
;;
CREATE OR REPLACE FUNCTION tsql.text2ts(text) RETURNS timestamp LANGUAGE sql STABLE AS
$$ SELECT CASE WHEN btrim($1) OPERATOR(pg_catalog.=) '' THEN timestamp '1900-01-01' ELSE timestamp_in(btrim($1)::cstring, 0, -1) END $$
;;
CREATE OR REPLACE FUNCTION tsql.text2float(text) RETURNS double precision LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN btrim($1) OPERATOR(pg_catalog.=) '' THEN 0 ELSE float8in(btrim($1)::cstring) END $$
;;
DO $$
DECLARE s text; t text;
BEGIN
  FOREACH s IN ARRAY ARRAY['text', 'varchar'] LOOP
    PERFORM tsql.mkcast(s, 'timestamp', 'WITH FUNCTION tsql.text2ts(text) AS ASSIGNMENT'),
            tsql.mkcast(s, 'double precision', 'WITH FUNCTION tsql.text2float(text) AS ASSIGNMENT');
    PERFORM tsql.mkcast(s, 'integer', 'WITH FUNCTION tsql.text2int(text) AS ASSIGNMENT'),
            tsql.mkcast(s, 'smallint', 'WITH FUNCTION tsql.text2small(text) AS ASSIGNMENT'),
            tsql.mkcast(s, 'bigint', 'WITH FUNCTION tsql.text2big(text) AS ASSIGNMENT'),
            tsql.mkcast(s, 'boolean', 'WITH FUNCTION tsql.text2bool(text) AS ASSIGNMENT');
  END LOOP;
  FOREACH s IN ARRAY ARRAY['text', 'varchar', 'bpchar'] LOOP
    FOREACH t IN ARRAY ARRAY['smallint', 'integer', 'bigint', 'numeric', 'real', 'double precision', 'timestamp', 'date', 'boolean', 'uuid'] LOOP
      PERFORM tsql.mkcast(s, t, 'WITH INOUT AS ASSIGNMENT');
    END LOOP;
  END LOOP;
  PERFORM tsql.mkcast('timestamp', 'double precision', 'WITH FUNCTION tsql.ts2float(timestamp)'),
          tsql.mkcast('double precision', 'timestamp', 'WITH FUNCTION tsql.float2ts(double precision)'),
          tsql.mkcast('numeric', 'timestamp', 'WITH FUNCTION tsql.num2ts(numeric)'),
          tsql.mkcast('integer', 'timestamp', 'WITH FUNCTION tsql.int2ts(integer)'),
          tsql.mkcast('numeric', 'boolean', 'WITH FUNCTION tsql.num2bool(numeric) AS ASSIGNMENT'),
          tsql.mkcast('smallint', 'boolean', 'WITH FUNCTION tsql.small2bool(smallint) AS ASSIGNMENT');
END $$
;;
-- built-in functions of T-SQL. ISNULL takes the type of its first argument (a bit column with 0/1 too).
CREATE OR REPLACE FUNCTION tsql.isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS $$ SELECT coalesce($1, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.isnull(text, text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT coalesce($1, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.isnull(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT coalesce($1, $2 <> 0) $$
;;
-- a number where CASE, IIF or COALESCE mix numbers with other values (bit 1/0, '' 0, text read as a number)
CREATE OR REPLACE FUNCTION tsql.num(boolean) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT $1::integer $$
;;
CREATE OR REPLACE FUNCTION tsql.num(text) RETURNS numeric LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.tonum($1) $$
;;
DO $$
DECLARE t text;
BEGIN
  FOREACH t IN ARRAY ARRAY['smallint', 'integer', 'bigint', 'numeric', 'real', 'double precision'] LOOP
    EXECUTE format('CREATE OR REPLACE FUNCTION tsql.num(%s) RETURNS %s LANGUAGE sql IMMUTABLE AS $f$ SELECT $1 $f$', t, t);
  END LOOP;
END $$
;;
-- a time in DATETIME's steps of 1/300 s, kept to the nearest millisecond (.000, .003, .007) as SQL Server shows it:
-- the value the stand-in takes from a DATETIME parameter, so that GETDATE() stored and sent back compares equal
CREATE OR REPLACE FUNCTION tsql.datetime300(timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
$$ SELECT date_trunc('second', $1) + round(round((extract(microseconds FROM $1)::numeric % 1000000) * 300 / 1000000) * 10 / 3) * interval '1 millisecond' $$
;;
CREATE OR REPLACE FUNCTION tsql.getdate() RETURNS timestamp LANGUAGE sql VOLATILE AS
$$ SELECT tsql.datetime300(clock_timestamp()::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.getutcdate() RETURNS timestamp LANGUAGE sql VOLATILE AS
$$ SELECT tsql.datetime300((clock_timestamp() AT TIME ZONE 'UTC')::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length(rtrim($1)) $$
;;
CREATE OR REPLACE FUNCTION tsql.len(numeric) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length($1::text) $$
;;
CREATE OR REPLACE FUNCTION tsql.datalength(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT octet_length($1) $$
;;
CREATE OR REPLACE FUNCTION tsql.datalength(bytea) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT octet_length($1) $$
;;
CREATE OR REPLACE FUNCTION tsql.charindex(text, text, integer DEFAULT 1) RETURNS integer LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN strpos(lower(substr($2 COLLATE "default", greatest($3, 1))), lower($1)) = 0 THEN 0
              ELSE strpos(lower(substr($2 COLLATE "default", greatest($3, 1))), lower($1)) + greatest($3, 1) - 1 END $$
;;
CREATE OR REPLACE FUNCTION tsql.stuff(text, integer, integer, text) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $2 < 1 OR $2 > length($1) OR $3 < 0 THEN NULL
              ELSE overlay($1 placing coalesce($4, '') from $2 for $3) END $$
;;
CREATE OR REPLACE FUNCTION tsql.parsename(text, integer) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN cardinality(string_to_array($1 COLLATE "default", '.')) > 4 THEN NULL
              ELSE (string_to_array($1 COLLATE "default", '.'))[cardinality(string_to_array($1 COLLATE "default", '.')) - $2 + 1] END $$
;;
-- string functions given a number read it as text
CREATE OR REPLACE FUNCTION tsql.parsename(numeric, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT tsql.parsename($1::text, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.left(numeric, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT left($1::text, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.right(numeric, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT right($1::text, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.ltrim(numeric) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text $$
;;
CREATE OR REPLACE FUNCTION tsql.rtrim(numeric) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text $$
;;
CREATE OR REPLACE FUNCTION tsql.substring(numeric, integer, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT substring($1::text, $2, $3) $$
;;
-- REPLACE finds the text without regard to case
CREATE OR REPLACE FUNCTION tsql.replace(text, text, text) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $2 OPERATOR(pg_catalog.=) '' THEN $1 ELSE regexp_replace($1 COLLATE "default",
     regexp_replace($2 COLLATE "default", '([.^$*+?(){}|\[\]\\])', '\\\1', 'g'), pg_catalog.replace($3 COLLATE "default", '\', '\\'), 'gi') END $$
;;
CREATE OR REPLACE FUNCTION tsql.replace(numeric, text, text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT replace($1::text, $2, $3) $$
;;
CREATE OR REPLACE FUNCTION tsql.replicate(text, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT repeat($1, $2) $$
;;
CREATE OR REPLACE FUNCTION tsql.space(integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT repeat(' ', $1) $$
;;
CREATE OR REPLACE FUNCTION tsql.square(double precision) RETURNS double precision LANGUAGE sql IMMUTABLE AS $$ SELECT $1 * $1 $$
;;
CREATE OR REPLACE FUNCTION tsql.round(double precision, integer) RETURNS double precision LANGUAGE sql IMMUTABLE AS
$$ SELECT round($1::numeric, $2)::double precision $$
;;
CREATE OR REPLACE FUNCTION tsql.round(numeric, integer, integer) RETURNS numeric LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $3 = 0 THEN round($1, $2) ELSE trunc($1, $2) END $$
;;
CREATE OR REPLACE FUNCTION tsql.isnumeric(text) RETURNS integer LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $1 COLLATE "default" ~ '^\s*[-+]?([0-9]+\.?[0-9]*|\.[0-9]+)([eE][-+]?[0-9]+)?\s*$' THEN 1 ELSE 0 END $$
;;
CREATE OR REPLACE FUNCTION tsql.isdate(text) RETURNS integer LANGUAGE plpgsql STABLE AS
$$ BEGIN PERFORM $1::timestamp; RETURN 1; EXCEPTION WHEN others THEN RETURN 0; END $$
;;
CREATE OR REPLACE FUNCTION tsql.hashbytes(text, text) RETURNS bytea LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE upper($1) WHEN 'MD5' THEN decode(md5(convert_to($2, 'WIN1252')), 'hex')
                         WHEN 'SHA2_256' THEN sha256(convert_to($2, 'WIN1252'))
                         WHEN 'SHA2_512' THEN sha512(convert_to($2, 'WIN1252')) END $$
;;
CREATE OR REPLACE FUNCTION tsql.scope_identity() RETURNS numeric LANGUAGE plpgsql VOLATILE AS
$$ BEGIN RETURN lastval(); EXCEPTION WHEN others THEN RETURN NULL; END $$
;;
CREATE OR REPLACE FUNCTION tsql.objname(text) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT lower(regexp_replace(replace(replace(replace($1, '[', ''), ']', ''), '"', ''), '^.*\.', '')) $$
;;
CREATE OR REPLACE FUNCTION tsql.ident_current(text) RETURNS numeric LANGUAGE plpgsql VOLATILE
SET search_path = pg_catalog AS $$
DECLARE seq text; v numeric;
BEGIN
  SELECT pg_get_serial_sequence('public.' || quote_ident(c.relname), a.attname) INTO seq
    FROM pg_class c JOIN pg_attribute a ON a.attrelid = c.oid
   WHERE c.relnamespace = 'public'::regnamespace AND c.relname = tsql.objname($1) AND a.attidentity <> '' LIMIT 1;
  IF seq IS NULL THEN RETURN NULL; END IF;
  EXECUTE 'SELECT last_value FROM ' || seq INTO v;
  RETURN v;
END $$
;;
CREATE OR REPLACE FUNCTION tsql.object_id(text, text DEFAULT NULL) RETURNS integer LANGUAGE sql STABLE AS
$$ SELECT coalesce(
     (SELECT c.oid::integer FROM pg_class c WHERE c.relnamespace = 'public'::regnamespace
         AND c.relname OPERATOR(pg_catalog.=) tsql.objname($1) AND c.relkind IN ('r', 'v', 'p')),
     (SELECT min(p.oid)::integer FROM pg_proc p WHERE p.pronamespace = 'public'::regnamespace
         AND p.proname OPERATOR(pg_catalog.=) tsql.objname($1)),
     (SELECT hashtext(name) FROM tsql.procs WHERE name OPERATOR(pg_catalog.=) tsql.objname($1))) $$
;;
CREATE OR REPLACE FUNCTION tsql.db_name() RETURNS text LANGUAGE sql STABLE AS $$ SELECT current_database()::text $$
;;
CREATE OR REPLACE FUNCTION tsql.newid() RETURNS uuid LANGUAGE sql VOLATILE AS $$ SELECT gen_random_uuid() $$
;;
CREATE OR REPLACE FUNCTION tsql.xmlesc(text) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT pg_catalog.replace(pg_catalog.replace(pg_catalog.replace($1 COLLATE "default", '&', '&amp;'), '<', '&lt;'), '>', '&gt;') $$
;;
-- dates: DATEADD, DATEDIFF, DATEPART, DATENAME, YEAR, MONTH, DAY, EOMONTH
CREATE OR REPLACE FUNCTION tsql.dpart(text) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN lower($1) IN ('year', 'yy', 'yyyy') THEN 'year' WHEN lower($1) IN ('quarter', 'qq', 'q') THEN 'quarter'
              WHEN lower($1) IN ('month', 'mm', 'm') THEN 'month' WHEN lower($1) IN ('dayofyear', 'dy', 'y') THEN 'dayofyear'
              WHEN lower($1) IN ('day', 'dd', 'd') THEN 'day' WHEN lower($1) IN ('week', 'wk', 'ww') THEN 'week'
              WHEN lower($1) IN ('weekday', 'dw', 'w') THEN 'weekday' WHEN lower($1) IN ('hour', 'hh') THEN 'hour'
              WHEN lower($1) IN ('minute', 'mi', 'n') THEN 'minute' WHEN lower($1) IN ('second', 'ss', 's') THEN 'second'
              WHEN lower($1) IN ('millisecond', 'ms') THEN 'millisecond' ELSE lower($1) END $$
;;
CREATE OR REPLACE FUNCTION tsql.dateadd(text, numeric, timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE tsql.dpart($1)
     WHEN 'year' THEN $3 + make_interval(years => trunc($2)::integer)
     WHEN 'quarter' THEN $3 + make_interval(months => 3 * trunc($2)::integer)
     WHEN 'month' THEN $3 + make_interval(months => trunc($2)::integer)
     WHEN 'week' THEN $3 + make_interval(weeks => trunc($2)::integer)
     WHEN 'hour' THEN $3 + make_interval(hours => trunc($2)::integer)
     WHEN 'minute' THEN $3 + make_interval(mins => trunc($2)::integer)
     WHEN 'second' THEN $3 + make_interval(secs => trunc($2)::integer)
     WHEN 'millisecond' THEN $3 + trunc($2) * interval '1 millisecond'
     ELSE $3 + make_interval(days => trunc($2)::integer) END $$
;;
CREATE OR REPLACE FUNCTION tsql.dateadd(text, numeric, date) RETURNS date LANGUAGE sql IMMUTABLE AS
$$ SELECT tsql.dateadd($1, $2, $3::timestamp)::date $$
;;
CREATE OR REPLACE FUNCTION tsql.dateadd(text, numeric, text) RETURNS timestamp LANGUAGE sql STABLE AS
$$ SELECT tsql.dateadd($1, $2, $3::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.datediff(text, timestamp, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS
$$ SELECT (CASE tsql.dpart($1)
     WHEN 'year' THEN extract(year FROM $3) - extract(year FROM $2)
     WHEN 'quarter' THEN (extract(year FROM $3) * 4 + extract(quarter FROM $3)) - (extract(year FROM $2) * 4 + extract(quarter FROM $2))
     WHEN 'month' THEN (extract(year FROM $3) * 12 + extract(month FROM $3)) - (extract(year FROM $2) * 12 + extract(month FROM $2))
     WHEN 'week' THEN (($3::date - extract(dow FROM $3)::integer) - ($2::date - extract(dow FROM $2)::integer)) / 7
     WHEN 'hour' THEN extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600
     WHEN 'minute' THEN extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60
     WHEN 'second' THEN extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2))
     WHEN 'millisecond' THEN extract(epoch FROM date_trunc('milliseconds', $3) - date_trunc('milliseconds', $2)) * 1000
     ELSE $3::date - $2::date END)::integer $$
;;
CREATE OR REPLACE FUNCTION tsql.datediff(text, text, text) RETURNS integer LANGUAGE sql STABLE AS
$$ SELECT tsql.datediff($1, $2::timestamp, $3::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.datepart(text, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS
$$ SELECT (CASE tsql.dpart($1)
     WHEN 'year' THEN extract(year FROM $2) WHEN 'quarter' THEN extract(quarter FROM $2)
     WHEN 'month' THEN extract(month FROM $2) WHEN 'dayofyear' THEN extract(doy FROM $2)
     WHEN 'week' THEN (extract(doy FROM $2)::integer + extract(dow FROM date_trunc('year', $2))::integer - 1) / 7 + 1
     WHEN 'weekday' THEN extract(dow FROM $2) + 1 WHEN 'hour' THEN extract(hour FROM $2)
     WHEN 'minute' THEN extract(minute FROM $2) WHEN 'second' THEN floor(extract(second FROM $2))
     WHEN 'millisecond' THEN floor(extract(milliseconds FROM $2)) % 1000
     ELSE extract(day FROM $2) END)::integer $$
;;
CREATE OR REPLACE FUNCTION tsql.datepart(text, text) RETURNS integer LANGUAGE sql STABLE AS
$$ SELECT tsql.datepart($1, $2::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.datename(text, timestamp) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE tsql.dpart($1) WHEN 'month' THEN to_char($2, 'FMMonth') WHEN 'weekday' THEN to_char($2, 'FMDay')
              ELSE tsql.datepart($1, $2)::text END $$
;;
CREATE OR REPLACE FUNCTION tsql.year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(year FROM $1)::integer $$
;;
CREATE OR REPLACE FUNCTION tsql.month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(month FROM $1)::integer $$
;;
CREATE OR REPLACE FUNCTION tsql.day(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(day FROM $1)::integer $$
;;
CREATE OR REPLACE FUNCTION tsql.year(text) RETURNS integer LANGUAGE sql STABLE AS $$ SELECT tsql.year($1::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.month(text) RETURNS integer LANGUAGE sql STABLE AS $$ SELECT tsql.month($1::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.day(text) RETURNS integer LANGUAGE sql STABLE AS $$ SELECT tsql.day($1::timestamp) $$
;;
CREATE OR REPLACE FUNCTION tsql.eomonth(timestamp, integer DEFAULT 0) RETURNS date LANGUAGE sql IMMUTABLE AS
$$ SELECT (date_trunc('month', $1) + make_interval(months => $2 + 1) - interval '1 day')::date $$
;;
-- CONVERT(<string type>, x, style) and CAST(x AS <string type>)
CREATE OR REPLACE FUNCTION tsql.tostr(timestamp, integer) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE $2
     WHEN 1 THEN to_char($1, 'MM/DD/YY') WHEN 101 THEN to_char($1, 'MM/DD/YYYY')
     WHEN 2 THEN to_char($1, 'YY.MM.DD') WHEN 102 THEN to_char($1, 'YYYY.MM.DD')
     WHEN 3 THEN to_char($1, 'DD/MM/YY') WHEN 103 THEN to_char($1, 'DD/MM/YYYY')
     WHEN 4 THEN to_char($1, 'DD.MM.YY') WHEN 104 THEN to_char($1, 'DD.MM.YYYY')
     WHEN 5 THEN to_char($1, 'DD-MM-YY') WHEN 105 THEN to_char($1, 'DD-MM-YYYY')
     WHEN 6 THEN to_char($1, 'DD Mon YY') WHEN 106 THEN to_char($1, 'DD Mon YYYY')
     WHEN 7 THEN to_char($1, 'Mon DD, YY') WHEN 107 THEN to_char($1, 'Mon DD, YYYY')
     WHEN 8 THEN to_char($1, 'HH24:MI:SS') WHEN 108 THEN to_char($1, 'HH24:MI:SS') WHEN 24 THEN to_char($1, 'HH24:MI:SS')
     WHEN 10 THEN to_char($1, 'MM-DD-YY') WHEN 110 THEN to_char($1, 'MM-DD-YYYY')
     WHEN 11 THEN to_char($1, 'YY/MM/DD') WHEN 111 THEN to_char($1, 'YYYY/MM/DD')
     WHEN 12 THEN to_char($1, 'YYMMDD') WHEN 112 THEN to_char($1, 'YYYYMMDD')
     WHEN 13 THEN to_char($1, 'DD Mon YYYY HH24:MI:SS:MS') WHEN 113 THEN to_char($1, 'DD Mon YYYY HH24:MI:SS:MS')
     WHEN 14 THEN to_char($1, 'HH24:MI:SS:MS') WHEN 114 THEN to_char($1, 'HH24:MI:SS:MS')
     WHEN 20 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS') WHEN 120 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS')
     WHEN 21 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS') WHEN 121 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS')
     WHEN 23 THEN to_char($1, 'YYYY-MM-DD')
     WHEN 126 THEN to_char($1, 'YYYY-MM-DD"T"HH24:MI:SS') || CASE WHEN extract(milliseconds FROM $1)::numeric % 1000 = 0 THEN '' ELSE to_char($1, '.MS') END
     WHEN 127 THEN to_char($1, 'YYYY-MM-DD"T"HH24:MI:SS.MS')
     ELSE to_char($1, 'Mon ') || lpad(extract(day FROM $1)::text, 2) || to_char($1, ' YYYY ')
          || lpad(to_char($1, 'FMHH12:MI'), 5) || to_char($1, 'AM') END $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(date, integer) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $2 IN (0, 100) THEN to_char($1, 'YYYY-MM-DD') ELSE tsql.tostr($1::timestamp, $2) END $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(text, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1 $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(numeric, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(integer, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(bigint, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(smallint, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(double precision, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(boolean, integer) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $1 THEN '1' ELSE '0' END $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(uuid, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT upper($1::text) $$
;;
CREATE OR REPLACE FUNCTION tsql.tostr(bytea, integer) RETURNS text LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE $2 WHEN 1 THEN '0x' || upper(encode($1, 'hex')) WHEN 2 THEN upper(encode($1, 'hex'))
              ELSE convert_from($1, 'WIN1252') END $$
;;
-- CAST(x AS INT): SQL Server truncates decimals and reads '' as 0
CREATE OR REPLACE FUNCTION tsql.toint(numeric) RETURNS numeric LANGUAGE sql IMMUTABLE AS $$ SELECT trunc($1) $$
;;
CREATE OR REPLACE FUNCTION tsql.toint(double precision) RETURNS double precision LANGUAGE sql IMMUTABLE AS $$ SELECT trunc($1) $$
;;
CREATE OR REPLACE FUNCTION tsql.toint(text) RETURNS numeric LANGUAGE sql IMMUTABLE AS $$ SELECT trunc(tsql.tonum($1)) $$
;;
CREATE OR REPLACE FUNCTION tsql.toint(integer) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT $1 $$
;;
CREATE OR REPLACE FUNCTION tsql.toint(bigint) RETURNS bigint LANGUAGE sql IMMUTABLE AS $$ SELECT $1 $$
;;
CREATE OR REPLACE FUNCTION tsql.toint(smallint) RETURNS smallint LANGUAGE sql IMMUTABLE AS $$ SELECT $1 $$
;;
CREATE OR REPLACE FUNCTION tsql.toint(boolean) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT $1::integer $$
;;
-- catalog views: INFORMATION_SCHEMA.TABLES/COLUMNS/ROUTINES, sys.objects, sys.tables, sysobjects
CREATE OR REPLACE VIEW tsql.is_tables AS
  SELECT current_database()::text AS table_catalog, 'dbo'::text AS table_schema,
         coalesce(s.spelling, c.relname::text) AS table_name,
         CASE c.relkind WHEN 'v' THEN 'VIEW' ELSE 'BASE TABLE' END::text AS table_type
    FROM pg_class c LEFT JOIN tsql.cols s ON s.tbl OPERATOR(pg_catalog.=) c.relname::text AND s.col OPERATOR(pg_catalog.=) ''
   WHERE c.relnamespace = 'public'::regnamespace AND c.relkind IN ('r', 'v', 'p')
;;
CREATE OR REPLACE VIEW tsql.is_columns AS
  SELECT i.table_catalog::text, 'dbo'::text AS table_schema, coalesce(t.spelling, i.table_name::text) AS table_name,
         coalesce(s.spelling, i.column_name::text) AS column_name, i.ordinal_position::integer,
         i.column_default::text, i.is_nullable::text, coalesce(s.typ, i.data_type::text) AS data_type,
         i.character_maximum_length::integer, i.numeric_precision::integer, i.numeric_scale::integer
    FROM information_schema.columns i
    LEFT JOIN tsql.cols t ON t.tbl OPERATOR(pg_catalog.=) i.table_name::text AND t.col OPERATOR(pg_catalog.=) ''
    LEFT JOIN tsql.cols s ON s.tbl OPERATOR(pg_catalog.=) i.table_name::text AND s.col OPERATOR(pg_catalog.=) i.column_name::text
   WHERE i.table_schema = 'public'
;;
CREATE OR REPLACE VIEW tsql.is_routines AS
  SELECT current_database()::text AS routine_catalog, 'dbo'::text AS routine_schema, coalesce(spelling, name) AS routine_name,
         'PROCEDURE'::text AS routine_type FROM tsql.procs
  UNION ALL
  SELECT current_database()::text, 'dbo', p.proname::text, 'FUNCTION' FROM pg_proc p WHERE p.pronamespace = 'public'::regnamespace
;;
CREATE OR REPLACE VIEW tsql.sys_objects AS
  SELECT coalesce(s.spelling, c.relname::text) AS name, c.oid::integer AS object_id, 1 AS schema_id,
         CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END::text AS type,
         CASE c.relkind WHEN 'v' THEN 'VIEW' ELSE 'USER_TABLE' END::text AS type_desc
    FROM pg_class c LEFT JOIN tsql.cols s ON s.tbl OPERATOR(pg_catalog.=) c.relname::text AND s.col OPERATOR(pg_catalog.=) ''
   WHERE c.relnamespace = 'public'::regnamespace AND c.relkind IN ('r', 'v', 'p')
  UNION ALL
  SELECT p.proname::text, p.oid::integer, 1, CASE WHEN p.proretset THEN 'IF' ELSE 'FN' END, 'SQL_FUNCTION'
    FROM pg_proc p WHERE p.pronamespace = 'public'::regnamespace
  UNION ALL
  SELECT coalesce(spelling, name), hashtext(name), 1, 'P', 'SQL_STORED_PROCEDURE' FROM tsql.procs
;;
CREATE OR REPLACE VIEW tsql.sys_tables AS SELECT name, object_id, schema_id, type, type_desc FROM tsql.sys_objects WHERE type = 'U'
;;
CREATE OR REPLACE VIEW tsql.sys_views AS SELECT name, object_id, schema_id, type, type_desc FROM tsql.sys_objects WHERE type = 'V'
;;
CREATE OR REPLACE VIEW tsql.sys_procedures AS SELECT name, object_id, schema_id, type, type_desc FROM tsql.sys_objects WHERE type = 'P'
;;
CREATE OR REPLACE VIEW tsql.sysobjects AS SELECT name, object_id AS id, type AS xtype FROM tsql.sys_objects
