-- Stand-in for SQL Server, the host this screen was written for: PostgreSQL runs the screen's
-- SQL as written once it has the two SQL Server built-ins that SQL uses.
-- isnull(a, b): b when a is null.
create function isnull(anycompatible, anycompatible) returns anycompatible
  language sql immutable as 'select coalesce($1, $2)';
-- 'a' + 'b' between texts: concatenation.
create operator + (leftarg = text, rightarg = text, function = textcat);
