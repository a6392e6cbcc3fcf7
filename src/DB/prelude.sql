-- Stand-in for SQL Server's T-SQL built-ins the program's SQL uses, so that it runs on PostgreSQL unchanged.
create domain datetime as timestamp(3) without time zone;
create function year(timestamp) returns integer language sql immutable strict as $$ select extract(year from $1)::integer $$;
create function month(timestamp) returns integer language sql immutable strict as $$ select extract(month from $1)::integer $$;
create function getdate() returns timestamp language sql stable as $$ select localtimestamp(3) $$;
create function ident_current(text) returns bigint language sql as $$ select currval(pg_get_serial_sequence($1, 'id')) $$;
-- string concatenation with +
create operator + (leftarg = text, rightarg = text, function = textcat);
-- nvarchar(n): a domain can't take a length, so a base type sharing varchar's internal functions
create type nvarchar;
create function nvarcharin(cstring, oid, integer) returns nvarchar as 'varcharin' language internal immutable strict;
create function nvarcharout(nvarchar) returns cstring as 'varcharout' language internal immutable strict;
create function nvarcharrecv(internal, oid, integer) returns nvarchar as 'varcharrecv' language internal stable strict;
create function nvarcharsend(nvarchar) returns bytea as 'varcharsend' language internal stable strict;
create type nvarchar (input = nvarcharin, output = nvarcharout, receive = nvarcharrecv, send = nvarcharsend,
  typmod_in = varchartypmodin, typmod_out = varchartypmodout, internallength = variable, storage = extended,
  alignment = int4, category = 'S', collatable = true);
create function nvarchar(nvarchar, integer, boolean) returns nvarchar as 'varchar' language internal immutable strict;
create cast (nvarchar as nvarchar) with function nvarchar(nvarchar, integer, boolean) as implicit;
create cast (nvarchar as text) without function as implicit;
create cast (text as nvarchar) without function as assignment;
create cast (nvarchar as varchar) without function as implicit;
create cast (varchar as nvarchar) without function as assignment;
