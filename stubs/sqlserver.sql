-- SQL Server stand-in. The program's SQL is SQL Server's, and SQL Server can't be had here, so
-- PostgreSQL stands in for it. This file adds the two SQL Server forms that the lookups use.

-- isnull(a, b): a, or b when a is NULL.
create or replace function isnull(anyelement, anyelement) returns anyelement
    language sql immutable as 'select coalesce($1, $2)';

-- a + b joins two strings; NULL on either side gives NULL, as in SQL Server.
create operator + (leftarg = text, rightarg = text, function = textcat);
