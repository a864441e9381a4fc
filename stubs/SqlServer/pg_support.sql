-- SQL Server stand-in: PostgreSQL functions, operators and casts that give the
-- rewritten T-SQL SQL Server's results (run once when the database is made).
-- Statements are separated by lines holding only "--;".
CREATE EXTENSION IF NOT EXISTS citext
--;
-- '+' joins strings
CREATE FUNCTION tsql_cat(citext, citext) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT ($1::text || $2::text)::citext'
--;
CREATE OPERATOR + (LEFTARG = citext, RIGHTARG = citext, FUNCTION = tsql_cat)
--;
CREATE FUNCTION tsql_cat(text, text) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT ($1 || $2)::citext'
--;
CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = tsql_cat)
--;
-- text compared with numbers and dates converts the text (SQL Server's type precedence)
DO $$
DECLARE t text; o text; f text; n int := 0;
BEGIN
  FOREACH t IN ARRAY ARRAY['integer','bigint','smallint','numeric','double precision','real'] LOOP
    FOREACH o IN ARRAY ARRAY['=','<>','<','>','<=','>='] LOOP
      n := n + 1;
      f := 'tsql_cmp' || n;
      EXECUTE format('CREATE FUNCTION %s_l(citext, %s) RETURNS boolean LANGUAGE sql IMMUTABLE AS ''SELECT $1::text::numeric %s $2::numeric''', f, t, o);
      EXECUTE format('CREATE FUNCTION %s_r(%s, citext) RETURNS boolean LANGUAGE sql IMMUTABLE AS ''SELECT $1::numeric %s $2::text::numeric''', f, t, o);
      EXECUTE format('CREATE OPERATOR %s (LEFTARG = citext, RIGHTARG = %s, FUNCTION = %s_l)', o, t, f);
      EXECUTE format('CREATE OPERATOR %s (LEFTARG = %s, RIGHTARG = citext, FUNCTION = %s_r)', o, t, f);
    END LOOP;
    n := n + 1;
    f := 'tsql_like' || n;
    EXECUTE format('CREATE FUNCTION %s_l(citext, %s) RETURNS boolean LANGUAGE sql IMMUTABLE AS ''SELECT $1::text ILIKE $2::text''', f, t);
    EXECUTE format('CREATE FUNCTION %s_r(%s, citext) RETURNS boolean LANGUAGE sql IMMUTABLE AS ''SELECT $1::text ILIKE $2::text''', f, t);
    EXECUTE format('CREATE OPERATOR ~~ (LEFTARG = citext, RIGHTARG = %s, FUNCTION = %s_l)', t, f);
    EXECUTE format('CREATE OPERATOR ~~ (LEFTARG = %s, RIGHTARG = citext, FUNCTION = %s_r)', t, f);
    EXECUTE format('CREATE CAST (citext AS %s) WITH INOUT AS ASSIGNMENT', t);
  END LOOP;
  FOREACH o IN ARRAY ARRAY['=','<>'] LOOP
    n := n + 1;
    f := 'tsql_bit' || n;
    EXECUTE format('CREATE FUNCTION %s_l(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS ''SELECT $1 %s ($2 <> 0)''', f, o);
    EXECUTE format('CREATE FUNCTION %s_r(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS ''SELECT ($1 <> 0) %s $2''', f, o);
    EXECUTE format('CREATE OPERATOR %s (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = %s_l)', o, f);
    EXECUTE format('CREATE OPERATOR %s (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = %s_r)', o, f);
  END LOOP;
END $$
--;
CREATE CAST (citext AS timestamp) WITH INOUT AS IMPLICIT
--;
CREATE CAST (citext AS boolean) WITH INOUT AS ASSIGNMENT
--;
CREATE CAST (citext AS bytea) WITH INOUT AS ASSIGNMENT
--;
-- 1/0 go into bit columns
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'integer'::regtype AND casttarget = 'boolean'::regtype
--;
-- date arithmetic with numbers counts days
CREATE FUNCTION tsql_addd(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1 + $2 * interval ''1 day'''
--;
CREATE FUNCTION tsql_subd(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1 - $2 * interval ''1 day'''
--;
CREATE OPERATOR + (LEFTARG = timestamp, RIGHTARG = numeric, FUNCTION = tsql_addd)
--;
CREATE OPERATOR - (LEFTARG = timestamp, RIGHTARG = numeric, FUNCTION = tsql_subd)
--;
CREATE FUNCTION getdate() RETURNS timestamp LANGUAGE sql VOLATILE AS 'SELECT date_trunc(''milliseconds'', clock_timestamp())::timestamp'
--;
CREATE FUNCTION getutcdate() RETURNS timestamp LANGUAGE sql VOLATILE AS 'SELECT date_trunc(''milliseconds'', clock_timestamp() AT TIME ZONE ''UTC'')'
--;
CREATE FUNCTION len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1))'
--;
CREATE FUNCTION datalength(text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT octet_length($1)'
--;
CREATE FUNCTION datalength(bytea) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT octet_length($1)'
--;
CREATE FUNCTION space(integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT repeat('' '', $1)::citext'
--;
CREATE FUNCTION charindex(text, text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT strpos(lower($2), lower($1))'
--;
CREATE FUNCTION charindex(text, text, integer) RETURNS integer LANGUAGE sql IMMUTABLE AS
'SELECT CASE WHEN strpos(lower(substr($2, greatest($3, 1))), lower($1)) = 0 THEN 0 ELSE strpos(lower(substr($2, greatest($3, 1))), lower($1)) + greatest($3, 1) - 1 END'
--;
CREATE FUNCTION round(double precision, integer) RETURNS double precision LANGUAGE sql IMMUTABLE AS 'SELECT round($1::numeric, $2)::double precision'
--;
CREATE FUNCTION year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(year FROM $1)::int'
--;
CREATE FUNCTION month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(month FROM $1)::int'
--;
CREATE FUNCTION day(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(day FROM $1)::int'
--;
CREATE FUNCTION scope_identity() RETURNS numeric LANGUAGE sql VOLATILE AS 'SELECT lastval()::numeric'
--;
CREATE FUNCTION tsql_unit(text) RETURNS text LANGUAGE sql IMMUTABLE AS $$
SELECT CASE lower($1)
  WHEN 'yy' THEN 'year' WHEN 'yyyy' THEN 'year' WHEN 'year' THEN 'year'
  WHEN 'qq' THEN 'quarter' WHEN 'q' THEN 'quarter' WHEN 'quarter' THEN 'quarter'
  WHEN 'mm' THEN 'month' WHEN 'm' THEN 'month' WHEN 'month' THEN 'month'
  WHEN 'dy' THEN 'doy' WHEN 'y' THEN 'doy' WHEN 'dayofyear' THEN 'doy'
  WHEN 'dd' THEN 'day' WHEN 'd' THEN 'day' WHEN 'day' THEN 'day'
  WHEN 'wk' THEN 'week' WHEN 'ww' THEN 'week' WHEN 'week' THEN 'week'
  WHEN 'dw' THEN 'dow' WHEN 'weekday' THEN 'dow'
  WHEN 'hh' THEN 'hour' WHEN 'hour' THEN 'hour'
  WHEN 'mi' THEN 'minute' WHEN 'n' THEN 'minute' WHEN 'minute' THEN 'minute'
  WHEN 'ss' THEN 'second' WHEN 's' THEN 'second' WHEN 'second' THEN 'second'
  WHEN 'ms' THEN 'millisecond' WHEN 'millisecond' THEN 'millisecond'
  ELSE lower($1) END $$
--;
-- DATEDIFF counts the unit boundaries crossed, as SQL Server does
CREATE FUNCTION tsql_datediff(text, timestamp, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
SELECT CASE tsql_unit($1)
  WHEN 'year' THEN (extract(year FROM $3) - extract(year FROM $2))::int
  WHEN 'quarter' THEN ((extract(year FROM $3) - extract(year FROM $2)) * 4 + extract(quarter FROM $3) - extract(quarter FROM $2))::int
  WHEN 'month' THEN ((extract(year FROM $3) - extract(year FROM $2)) * 12 + extract(month FROM $3) - extract(month FROM $2))::int
  WHEN 'week' THEN ((date_trunc('day', $3)::date - extract(dow FROM $3)::int) - (date_trunc('day', $2)::date - extract(dow FROM $2)::int)) / 7
  WHEN 'hour' THEN (extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600)::int
  WHEN 'minute' THEN (extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)::int
  WHEN 'second' THEN extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2))::int
  WHEN 'millisecond' THEN (extract(epoch FROM $3 - $2) * 1000)::int
  ELSE ($3::date - $2::date) END $$
--;
CREATE FUNCTION tsql_dateadd(text, numeric, timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$
SELECT CASE tsql_unit($1)
  WHEN 'year' THEN $3 + trunc($2) * interval '1 year'
  WHEN 'quarter' THEN $3 + trunc($2) * interval '3 months'
  WHEN 'month' THEN $3 + trunc($2) * interval '1 month'
  WHEN 'week' THEN $3 + trunc($2) * interval '7 days'
  WHEN 'hour' THEN $3 + trunc($2) * interval '1 hour'
  WHEN 'minute' THEN $3 + trunc($2) * interval '1 minute'
  WHEN 'second' THEN $3 + trunc($2) * interval '1 second'
  WHEN 'millisecond' THEN $3 + trunc($2) * interval '1 millisecond'
  ELSE $3 + trunc($2) * interval '1 day' END $$
--;
CREATE FUNCTION tsql_datepart(text, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
SELECT CASE tsql_unit($1) WHEN 'dow' THEN extract(dow FROM $2)::int + 1
  ELSE date_part(tsql_unit($1), $2)::int END $$
--;
CREATE FUNCTION tsql_datename(text, timestamp) RETURNS citext LANGUAGE sql IMMUTABLE AS $$
SELECT CASE tsql_unit($1) WHEN 'month' THEN trim(to_char($2, 'Month'))
  WHEN 'dow' THEN trim(to_char($2, 'Day'))
  ELSE date_part(tsql_unit($1), $2)::int::text END::citext $$
--;
-- CONVERT(varchar, value, style)
CREATE FUNCTION tsql_str(timestamp, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS $$
SELECT CASE $2 % 100
  WHEN 1 THEN to_char($1, 'MM/DD/YY') WHEN 2 THEN to_char($1, 'YY.MM.DD')
  WHEN 3 THEN to_char($1, 'DD/MM/YY') WHEN 4 THEN to_char($1, 'DD.MM.YY')
  WHEN 5 THEN to_char($1, 'DD-MM-YY') WHEN 6 THEN to_char($1, 'DD Mon YY')
  WHEN 8 THEN to_char($1, 'HH24:MI:SS') WHEN 10 THEN to_char($1, 'MM-DD-YY')
  WHEN 11 THEN to_char($1, 'YY/MM/DD') WHEN 12 THEN to_char($1, 'YYMMDD')
  WHEN 14 THEN to_char($1, 'HH24:MI:SS:MS')
  WHEN 20 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS') WHEN 21 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS')
  WHEN 23 THEN to_char($1, 'YYYY-MM-DD') WHEN 26 THEN to_char($1, 'YYYY-MM-DD"T"HH24:MI:SS.MS')
  ELSE replace(to_char($1, 'Mon DD YYYY FMHH12:MIAM'), ' 0', '  ') END::citext $$
--;
CREATE FUNCTION tsql_str2(timestamp, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS $$
SELECT CASE WHEN $2 >= 100 THEN CASE $2
  WHEN 101 THEN to_char($1, 'MM/DD/YYYY') WHEN 102 THEN to_char($1, 'YYYY.MM.DD')
  WHEN 103 THEN to_char($1, 'DD/MM/YYYY') WHEN 104 THEN to_char($1, 'DD.MM.YYYY')
  WHEN 105 THEN to_char($1, 'DD-MM-YYYY') WHEN 106 THEN to_char($1, 'DD Mon YYYY')
  WHEN 107 THEN to_char($1, 'Mon DD, YYYY') WHEN 108 THEN to_char($1, 'HH24:MI:SS')
  WHEN 110 THEN to_char($1, 'MM-DD-YYYY') WHEN 111 THEN to_char($1, 'YYYY/MM/DD')
  WHEN 112 THEN to_char($1, 'YYYYMMDD') WHEN 114 THEN to_char($1, 'HH24:MI:SS:MS')
  WHEN 120 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS') WHEN 121 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS')
  WHEN 126 THEN to_char($1, 'YYYY-MM-DD"T"HH24:MI:SS.MS')
  ELSE tsql_str($1, 0)::text END::citext ELSE tsql_str($1, $2) END $$
--;
CREATE FUNCTION tsql_tostr(timestamp, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT tsql_str2($1, $2)'
--;
CREATE FUNCTION tsql_tostr(boolean, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT CASE WHEN $1 THEN ''1'' ELSE ''0'' END::citext'
--;
CREATE FUNCTION tsql_tostr(bytea, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT convert_from($1, ''LATIN1'')::citext'
--;
CREATE FUNCTION tsql_tostr(citext, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT $1'
--;
CREATE FUNCTION tsql_tostr(text, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT $1::citext'
--;
CREATE FUNCTION tsql_tostr(numeric, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT $1::text::citext'
--;
CREATE FUNCTION tsql_tostr(double precision, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT $1::text::citext'
--;
CREATE FUNCTION tsql_tostr(bigint, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT $1::text::citext'
--;
CREATE FUNCTION tsql_tostr(integer, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT $1::text::citext'
--;
CREATE FUNCTION tsql_tostr(smallint, integer) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT $1::text::citext'
--;
-- CONVERT(datetime, text, style)
CREATE FUNCTION tsql_todate(text, integer) RETURNS timestamp LANGUAGE sql STABLE AS $$
SELECT CASE WHEN $1 IS NULL OR btrim($1) = '' THEN CASE WHEN $1 IS NULL THEN NULL ELSE timestamp '1900-01-01' END
  WHEN $2 IN (1, 101, 10, 110) THEN to_timestamp($1, 'MM/DD/YYYY HH24:MI:SS')::timestamp
  ELSE $1::timestamp END $$
--;
CREATE FUNCTION tsql_todate(timestamp, integer) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1'
--;
CREATE TABLE tsql_meta (name text PRIMARY KEY, value text)
