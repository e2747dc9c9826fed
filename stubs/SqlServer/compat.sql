-- Stand-in for SQL Server: the built-in functions, operators and conversions of SQL Server that
-- the program's T-SQL relies on, written for PostgreSQL 15. Loaded by database/create.sh into the
-- program's database before database/schema.sql. The OleDb/SqlClient stand-in
-- (stubs/SqlServer/*.vb) rewrites only what PostgreSQL cannot parse; everything else the
-- program's SQL asks of SQL Server is met here.

CREATE EXTENSION IF NOT EXISTS pgcrypto;

-- ---------------------------------------------------------------------------------------------
-- Names. SQL Server matches names case-insensitively and hands them back as written; PostgreSQL
-- folds unquoted names to lower case. schema.sql writes tables and columns with their spelling in
-- double quotes; this trigger records each spelling in compat_spelling and renames the object to
-- lower case, so that the program's unquoted names (KMDM, kmdm, KmDm) all find it. The stand-in
-- reads compat_spelling to hand result columns back under their spelling.
-- ---------------------------------------------------------------------------------------------
CREATE TABLE compat_spelling (
    relname  text NOT NULL,            -- table or view, lower case
    attname  text NOT NULL DEFAULT '', -- column, lower case ('' for the table itself)
    spelling text NOT NULL,
    PRIMARY KEY (relname, attname)
);

CREATE FUNCTION compat_fold_names() RETURNS event_trigger LANGUAGE plpgsql AS $$
DECLARE
    r record;
    c record;
    rel text;
BEGIN
    IF current_setting('compat.folding', true) = 'on' THEN
        RETURN;
    END IF;
    PERFORM set_config('compat.folding', 'on', true);
    FOR r IN SELECT DISTINCT objid FROM pg_event_trigger_ddl_commands()
             WHERE object_type IN ('table', 'view') AND schema_name = 'public' LOOP
        SELECT relname INTO rel FROM pg_class WHERE oid = r.objid;
        CONTINUE WHEN rel IS NULL;
        IF rel <> lower(rel) THEN
            INSERT INTO compat_spelling VALUES (lower(rel), '', rel)
                ON CONFLICT (relname, attname) DO UPDATE SET spelling = excluded.spelling;
            EXECUTE format('ALTER TABLE %I RENAME TO %I', rel, lower(rel));
            rel := lower(rel);
        END IF;
        FOR c IN SELECT attname FROM pg_attribute
                 WHERE attrelid = r.objid AND attnum > 0 AND NOT attisdropped LOOP
            IF c.attname <> lower(c.attname) THEN
                EXECUTE format('ALTER TABLE %I RENAME COLUMN %I TO %I', rel, c.attname, lower(c.attname));
            END IF;
            -- A column named in lower case (a view's column taken from a table) keeps the
            -- spelling the same name has elsewhere.
            INSERT INTO compat_spelling
                SELECT rel, lower(c.attname), coalesce(
                    CASE WHEN c.attname <> lower(c.attname) THEN c.attname END,
                    (SELECT s.spelling FROM compat_spelling s
                      WHERE s.attname = lower(c.attname) AND s.relname <> rel ORDER BY s.relname LIMIT 1),
                    c.attname)
                ON CONFLICT (relname, attname) DO UPDATE SET spelling = excluded.spelling;
        END LOOP;
    END LOOP;
    PERFORM set_config('compat.folding', 'off', true);
END $$;

CREATE EVENT TRIGGER compat_fold_names ON ddl_command_end
    WHEN TAG IN ('CREATE TABLE', 'CREATE TABLE AS', 'SELECT INTO', 'CREATE VIEW', 'ALTER TABLE')
    EXECUTE FUNCTION compat_fold_names();

-- ---------------------------------------------------------------------------------------------
-- Conversions SQL Server makes on its own.
-- ---------------------------------------------------------------------------------------------

-- bit columns (boolean here) take 1 and 0: in INSERT/UPDATE values ...
UPDATE pg_cast SET castcontext = 'a'
 WHERE castsource = 'integer'::regtype AND casttarget = 'boolean'::regtype;

-- ... and in comparisons (SFMJ=1, 删除<>0).
CREATE FUNCTION compat_bool_eq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE
    AS 'SELECT $1 = ($2 <> 0)';
CREATE FUNCTION compat_bool_ne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE
    AS 'SELECT $1 <> ($2 <> 0)';
CREATE OPERATOR = (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = compat_bool_eq, NEGATOR = <>);
CREATE OPERATOR <> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = compat_bool_ne, NEGATOR = =);

-- A text column compared with a number is compared as a number (kmdm<=1121), as SQL Server
-- converts the varchar side to the number's type ('' reads as 0).
CREATE FUNCTION compat_tn_cmp(text, numeric) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT CASE WHEN coalesce(nullif(trim($1), ''''), ''0'')::numeric < $2 THEN -1
                    WHEN coalesce(nullif(trim($1), ''''), ''0'')::numeric > $2 THEN 1 ELSE 0 END';
CREATE FUNCTION compat_tn_eq(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($1, $2) = 0';
CREATE FUNCTION compat_tn_ne(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($1, $2) <> 0';
CREATE FUNCTION compat_tn_lt(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($1, $2) < 0';
CREATE FUNCTION compat_tn_le(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($1, $2) <= 0';
CREATE FUNCTION compat_tn_gt(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($1, $2) > 0';
CREATE FUNCTION compat_tn_ge(text, numeric) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($1, $2) >= 0';
CREATE FUNCTION compat_nt_eq(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($2, $1) = 0';
CREATE FUNCTION compat_nt_ne(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($2, $1) <> 0';
CREATE FUNCTION compat_nt_lt(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($2, $1) > 0';
CREATE FUNCTION compat_nt_le(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($2, $1) >= 0';
CREATE FUNCTION compat_nt_gt(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($2, $1) < 0';
CREATE FUNCTION compat_nt_ge(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT compat_tn_cmp($2, $1) <= 0';
CREATE OPERATOR =  (LEFTARG = text, RIGHTARG = numeric, FUNCTION = compat_tn_eq);
CREATE OPERATOR <> (LEFTARG = text, RIGHTARG = numeric, FUNCTION = compat_tn_ne);
CREATE OPERATOR <  (LEFTARG = text, RIGHTARG = numeric, FUNCTION = compat_tn_lt);
CREATE OPERATOR <= (LEFTARG = text, RIGHTARG = numeric, FUNCTION = compat_tn_le);
CREATE OPERATOR >  (LEFTARG = text, RIGHTARG = numeric, FUNCTION = compat_tn_gt);
CREATE OPERATOR >= (LEFTARG = text, RIGHTARG = numeric, FUNCTION = compat_tn_ge);
CREATE OPERATOR =  (LEFTARG = numeric, RIGHTARG = text, FUNCTION = compat_nt_eq);
CREATE OPERATOR <> (LEFTARG = numeric, RIGHTARG = text, FUNCTION = compat_nt_ne);
CREATE OPERATOR <  (LEFTARG = numeric, RIGHTARG = text, FUNCTION = compat_nt_lt);
CREATE OPERATOR <= (LEFTARG = numeric, RIGHTARG = text, FUNCTION = compat_nt_le);
CREATE OPERATOR >  (LEFTARG = numeric, RIGHTARG = text, FUNCTION = compat_nt_gt);
CREATE OPERATOR >= (LEFTARG = numeric, RIGHTARG = text, FUNCTION = compat_nt_ge);

-- Arithmetic on a text that holds a number ('0012' - 1): the text is read as an integer.
CREATE FUNCTION compat_text_minus(text, integer) RETURNS integer LANGUAGE sql IMMUTABLE
    AS 'SELECT trim($1)::integer - $2';
CREATE OPERATOR - (LEFTARG = text, RIGHTARG = integer, FUNCTION = compat_text_minus);

-- '+' joins strings.
CREATE FUNCTION compat_concat(text, text) RETURNS text LANGUAGE sql IMMUTABLE
    AS 'SELECT $1 || $2';
CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = compat_concat);

-- ---------------------------------------------------------------------------------------------
-- Built-in functions.
-- ---------------------------------------------------------------------------------------------

-- isnull(a, b): b where a is NULL, in the type both share.
CREATE FUNCTION isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE
    AS 'SELECT coalesce($1, $2)';

-- len(s): characters, trailing blanks not counted; a number counts its digits.
CREATE FUNCTION len(text) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT length(rtrim($1))';
CREATE FUNCTION len(numeric) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT length($1::text)';

-- charindex(find, s [, start]): 1-based position of find in s, 0 when absent.
CREATE FUNCTION charindex(text, text) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT strpos($2, $1)';
CREATE FUNCTION charindex(text, text, integer) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT CASE WHEN strpos(substr($2, greatest($3, 1)), $1) = 0 THEN 0
                    ELSE strpos(substr($2, greatest($3, 1)), $1) + greatest($3, 1) - 1 END';

-- space(n): n blanks.
CREATE FUNCTION space(integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT CASE WHEN $1 < 0 THEN NULL ELSE repeat('' '', $1) END';

-- year/month/day of a date, or of a text holding one.
CREATE FUNCTION year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT extract(year FROM $1)::integer';
CREATE FUNCTION month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT extract(month FROM $1)::integer';
CREATE FUNCTION day(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE STRICT
    AS 'SELECT extract(day FROM $1)::integer';
CREATE FUNCTION year(text) RETURNS integer LANGUAGE sql STABLE STRICT
    AS 'SELECT year($1::timestamp)';
CREATE FUNCTION month(text) RETURNS integer LANGUAGE sql STABLE STRICT
    AS 'SELECT month($1::timestamp)';
CREATE FUNCTION day(text) RETURNS integer LANGUAGE sql STABLE STRICT
    AS 'SELECT day($1::timestamp)';

-- getdate(): now, local time, no zone.
CREATE FUNCTION getdate() RETURNS timestamp LANGUAGE sql STABLE
    AS 'SELECT localtimestamp(3)';

-- datediff(part, a, b): the number of part boundaries crossed from a to b. The stand-in passes
-- part as a string (datediff('second', …)); a text argument is read as a date ('' is none).
CREATE FUNCTION datediff(text, timestamp, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE
    AS $$
    SELECT CASE
        WHEN lower($1) IN ('year', 'yy', 'yyyy') THEN
            (extract(year FROM $3) - extract(year FROM $2))::integer
        WHEN lower($1) IN ('quarter', 'qq', 'q') THEN
            ((extract(year FROM $3) * 4 + extract(quarter FROM $3))
           - (extract(year FROM $2) * 4 + extract(quarter FROM $2)))::integer
        WHEN lower($1) IN ('month', 'mm', 'm') THEN
            ((extract(year FROM $3) * 12 + extract(month FROM $3))
           - (extract(year FROM $2) * 12 + extract(month FROM $2)))::integer
        WHEN lower($1) IN ('day', 'dd', 'd', 'dayofyear', 'dy', 'y') THEN
            ($3::date - $2::date)
        WHEN lower($1) IN ('week', 'wk', 'ww') THEN
            ((($3::date - extract(dow FROM $3)::integer) - ($2::date - extract(dow FROM $2)::integer)) / 7)
        WHEN lower($1) IN ('hour', 'hh') THEN
            (extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600)::integer
        WHEN lower($1) IN ('minute', 'mi', 'n') THEN
            (extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)::integer
        WHEN lower($1) IN ('second', 'ss', 's') THEN
            extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2))::integer
        WHEN lower($1) IN ('millisecond', 'ms') THEN
            (extract(epoch FROM date_trunc('milliseconds', $3) - date_trunc('milliseconds', $2)) * 1000)::integer
    END
    $$;
CREATE FUNCTION datediff(text, text, text) RETURNS integer LANGUAGE sql STABLE
    AS 'SELECT datediff($1, nullif(trim($2), '''')::timestamp, nullif(trim($3), '''')::timestamp)';

-- pwdencrypt(p): a salted one-way hash of p; pwdcompare(p, h): 1 when p hashes to h, else 0.
CREATE FUNCTION pwdencrypt(text) RETURNS text LANGUAGE sql VOLATILE
    AS 'SELECT crypt($1, gen_salt(''bf'', 6))';
CREATE FUNCTION pwdcompare(text, text) RETURNS integer LANGUAGE sql STABLE
    AS $$SELECT CASE WHEN $2 LIKE '$2_$%' AND crypt(coalesce($1, ''), $2) = $2 THEN 1 ELSE 0 END$$;

-- object_id('[dbo].[T]') and sys.objects: the tables and views of the database.
CREATE FUNCTION object_id(text) RETURNS bigint LANGUAGE sql STABLE STRICT
    AS $$SELECT to_regclass('public.' || quote_ident(lower(regexp_replace(
              replace(replace($1, '[', ''), ']', ''), '^.*\.', ''))))::oid::bigint$$;
CREATE SCHEMA sys;
CREATE VIEW sys.objects AS
    SELECT c.relname::text AS name,
           c.oid::bigint AS object_id,
           (CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END)::char(2) AS type
      FROM pg_class c
     WHERE c.relnamespace = 'public'::regnamespace AND c.relkind IN ('r', 'v', 'p');

-- ---------------------------------------------------------------------------------------------
-- Access database files (.mdb, Mdb.vb): a copy of a file is a database of its own. It gets the
-- schema dst, a copy of the schema src that the original stood for: its tables with their rows,
-- and its views, made anew over dst's tables.
-- ---------------------------------------------------------------------------------------------
CREATE FUNCTION compat_copy_schema(src text, dst text) RETURNS void LANGUAGE plpgsql AS $$
DECLARE
    r record;
    views text[] := '{}';
    defs text[] := '{}';
BEGIN
    EXECUTE format('DROP SCHEMA IF EXISTS %I CASCADE', dst);
    EXECUTE format('CREATE SCHEMA %I', dst);
    FOR r IN SELECT c.relname FROM pg_class c
             WHERE c.relnamespace = src::regnamespace AND c.relkind = 'r' AND c.relname <> 'compat_spelling'
             ORDER BY c.oid LOOP
        EXECUTE format('CREATE TABLE %I.%I (LIKE %I.%I INCLUDING ALL)', dst, r.relname, src, r.relname);
        EXECUTE format('INSERT INTO %I.%I SELECT * FROM %I.%I', dst, r.relname, src, r.relname);
    END LOOP;
    -- The views' text names src's tables unqualified, so that it reads dst's tables in dst.
    PERFORM set_config('search_path', quote_ident(src), true);
    FOR r IN SELECT c.relname, pg_get_viewdef(c.oid) AS def FROM pg_class c
             WHERE c.relnamespace = src::regnamespace AND c.relkind = 'v' ORDER BY c.oid LOOP
        views := views || r.relname::text;
        defs := defs || r.def;
    END LOOP;
    PERFORM set_config('search_path', quote_ident(dst) || ', public', true);
    FOR i IN 1 .. coalesce(array_length(views, 1), 0) LOOP
        EXECUTE format('CREATE VIEW %I.%I AS %s', dst, views[i], defs[i]);
    END LOOP;
END $$;

-- ---------------------------------------------------------------------------------------------
-- GROUP BY. SQL Server groups the program's small tables by sorting them (stream aggregate), so a
-- GROUP BY answers in the order of its keys, and the ledgers read it so: 往来客户对账 and the
-- account ledgers run their balance down rows grouped by month, date and number. PostgreSQL may
-- group by hashing instead, in no order; with hashing off it groups sorted rows as SQL Server does.
-- ---------------------------------------------------------------------------------------------
DO $$ BEGIN
    EXECUTE format('ALTER DATABASE %I SET enable_hashagg = off', current_database());
END $$;
