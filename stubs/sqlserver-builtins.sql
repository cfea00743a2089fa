-- Stand-in: gives PostgreSQL, which replaces SQL Server on this machine, the SQL Server built-ins
-- that the controls' SQL uses: STR(number) (right-aligned in 10 characters) and + between strings.
CREATE FUNCTION str(numeric) RETURNS text AS $$ SELECT lpad(round($1)::text, 10) $$ LANGUAGE sql IMMUTABLE;
CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
