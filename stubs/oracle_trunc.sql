-- Stand-in for Oracle's TRUNC(date), which the page's SQL uses and PostgreSQL lacks: the date without its time.
CREATE OR REPLACE FUNCTION TRUNC(timestamp) RETURNS date AS 'SELECT $1::date' LANGUAGE sql IMMUTABLE;
