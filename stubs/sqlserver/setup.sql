-- What PostgreSQL lacks of the T-SQL the project sends, created once on PostgreSQL's side.
CREATE SCHEMA IF NOT EXISTS dbo;
SET search_path = dbo, public;
CREATE OR REPLACE FUNCTION dbo.getdate() RETURNS timestamp LANGUAGE sql AS 'SELECT localtimestamp(3)';
CREATE OR REPLACE FUNCTION dbo.len(text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1))';
CREATE OR REPLACE FUNCTION dbo.year(timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT extract(year FROM $1)::int';
CREATE OR REPLACE FUNCTION dbo.month(timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT extract(month FROM $1)::int';
CREATE OR REPLACE FUNCTION dbo.day(timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT extract(day FROM $1)::int';
CREATE OR REPLACE FUNCTION dbo.add_days(timestamp, int) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1 + make_interval(days => $2)';
CREATE OR REPLACE FUNCTION dbo.subtract_days(timestamp, int) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1 - make_interval(days => $2)';
DO $$ BEGIN
  -- T-SQL's + joins strings, and adds or takes days from a datetime.
  CREATE OPERATOR dbo.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
  CREATE OPERATOR dbo.+ (LEFTARG = timestamp, RIGHTARG = int, FUNCTION = dbo.add_days);
  CREATE OPERATOR dbo.- (LEFTARG = timestamp, RIGHTARG = int, FUNCTION = dbo.subtract_days);
EXCEPTION WHEN duplicate_function THEN NULL;
END $$;
-- A rowversion column: a new, ever-growing 8-byte value on every insert and update. The counter is
-- written seven bits to a byte, so that each value also reads back whole through a UTF-8 decoder,
-- which is what Encoding.Default is under Mono.
CREATE SEQUENCE IF NOT EXISTS dbo.rowversion_sequence;
CREATE OR REPLACE FUNCTION dbo.touch_rowversion() RETURNS trigger LANGUAGE plpgsql AS $$
DECLARE
  n bigint := nextval('dbo.rowversion_sequence');
  hex text := '';
BEGIN
  FOR i IN REVERSE 7..0 LOOP
    hex := hex || lpad(to_hex((n >> (7 * i)) & 127), 2, '0');
  END LOOP;
  NEW := jsonb_populate_record(NEW, jsonb_build_object(TG_ARGV[0], '\x' || hex));
  RETURN NEW;
END $$;
