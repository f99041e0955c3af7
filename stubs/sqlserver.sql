-- Stand-in for the two SQL Server built-ins that the module's SQL calls, for PostgreSQL:
-- isnull(a, b) is coalesce, len(s) is the length of the right-trimmed text.
create or replace function isnull(anycompatible, anycompatible) returns anycompatible
    language sql immutable as 'select coalesce($1, $2)';
create or replace function len(text) returns integer
    language sql immutable as 'select length(rtrim($1))';
