-- Database stand-in: the databases (one per schema), the account the code's connection string
-- names, and what MariaDB lacks of the two dialects the code's SQL is written in: Oracle
-- functions, the ALL_TABLES view, and the SQL Server helpers and catalog names the
-- SQL-Server-only paths call. Run by start-db.sh in the server's sql_mode (ORACLE), so the
-- routines are PL/SQL-style. Idempotent.
CREATE DATABASE IF NOT EXISTS FMA;
CREATE DATABASE IF NOT EXISTS EUROBS;
CREATE DATABASE IF NOT EXISTS FMAVIEW;
CREATE DATABASE IF NOT EXISTS EGRN;
CREATE DATABASE IF NOT EXISTS FMA_INV;
CREATE DATABASE IF NOT EXISTS FMAIF;
CREATE DATABASE IF NOT EXISTS LOGS;
CREATE DATABASE IF NOT EXISTS ACCNOTES;
CREATE DATABASE IF NOT EXISTS FENNOFEN;
CREATE DATABASE IF NOT EXISTS QUAVAREX;
CREATE DATABASE IF NOT EXISTS CREDAP;
CREATE DATABASE IF NOT EXISTS IOP;
CREATE DATABASE IF NOT EXISTS SYS;

-- The account modDatabase.ConnectionString appends (HPUX and other hosts), exactly as written.
CREATE USER IF NOT EXISTS '<DB_USER_HPUX>'@'%' IDENTIFIED BY '<DB_PASSWORD>';
CREATE USER IF NOT EXISTS '<DB_USER>'@'%' IDENTIFIED BY '<DB_PASSWORD>';
GRANT ALL PRIVILEGES ON *.* TO '<DB_USER_HPUX>'@'%';
GRANT ALL PRIVILEGES ON *.* TO '<DB_USER>'@'%';

USE FMA;
-- The text below is UTF-8 (FMA_APPS_READ_TRANSLATE), whatever the client's locale.
SET NAMES utf8mb4;
DELIMITER //
CREATE OR REPLACE FUNCTION ORA_FMT(f VARCHAR2) RETURN VARCHAR2 AS
  r VARCHAR2(100);
BEGIN
  r := UPPER(f);
  r := REPLACE(r, 'HH24', '%H'); r := REPLACE(r, 'YYYY', '%Y'); r := REPLACE(r, 'RRRR', '%Y');
  r := REPLACE(r, 'RR', '%y'); r := REPLACE(r, 'YY', '%y'); r := REPLACE(r, 'MI', '%i');
  r := REPLACE(r, 'MM', '%m'); r := REPLACE(r, 'DD', '%d'); r := REPLACE(r, 'SS', '%s');
  r := REPLACE(r, 'FF2', '%f');
  RETURN r;
END;
//
CREATE OR REPLACE FUNCTION TO_DATE(s VARCHAR2, f VARCHAR2) RETURN DATE AS
BEGIN
  IF f IS NULL THEN RETURN CAST(s AS DATETIME); END IF;
  RETURN STR_TO_DATE(s, ORA_FMT(f));
END;
//
CREATE OR REPLACE FUNCTION TO_NUMBER(s VARCHAR2) RETURN DOUBLE AS
BEGIN
  RETURN CAST(TRIM(s) AS DOUBLE);
END;
//
CREATE OR REPLACE FUNCTION TRANSLATE(s VARCHAR2, f VARCHAR2, t VARCHAR2) RETURN VARCHAR2 AS
  r VARCHAR2(4000) := ''; c VARCHAR2(1); p INT; i INT := 1;
BEGIN
  IF s IS NULL THEN RETURN NULL; END IF;
  WHILE i <= LENGTH(s) LOOP
    c := SUBSTR(s, i, 1);
    p := INSTR(f, c COLLATE utf8mb4_bin);
    IF p = 0 THEN r := r || c;
    ELSIF p <= LENGTH(t) THEN r := r || SUBSTR(t, p, 1);
    END IF;
    i := i + 1;
  END LOOP;
  RETURN r;
END;
//
-- Oracle's INSTR(s, t, position, occurrence): where the occurrence-th t starts, from position on.
CREATE OR REPLACE FUNCTION ORA_INSTR(s VARCHAR2, t VARCHAR2, p INT, n INT) RETURN INT AS
  i INT := p - 1; k INT := 0;
BEGIN
  WHILE k < n LOOP
    i := LOCATE(t, s, i + 1);
    IF i = 0 THEN RETURN 0; END IF;
    k := k + 1;
  END LOOP;
  RETURN i;
END;
//
CREATE OR REPLACE FUNCTION BITAND(a BIGINT, b BIGINT) RETURN BIGINT AS BEGIN RETURN a & b; END;
//
CREATE OR REPLACE FUNCTION NLS_UPPER(s VARCHAR2) RETURN VARCHAR2 AS BEGIN RETURN UPPER(s); END;
//
-- Character translation of the host's stored text: an HP-UX host keeps text in HP Roman-8 form,
-- each byte A1-FE stored as the character of that code (GetCharTrans(..., True) saves it so);
-- this reads it back as Windows text, as clsCharTranslation.CharTranslate(..., False) does.
CREATE OR REPLACE FUNCTION FMA_APPS_READ_TRANSLATE(s VARCHAR2) RETURN VARCHAR2 AS
BEGIN
  RETURN TRANSLATE(s, '¡¢£¤¥¦§¨©ª«¬­®¯°±²³´µ¶·¸¹º»¼½¾¿ÀÁÂÃÄÅÆÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖ×ØÙÚÛÜÝÞßàáâãäåæçèéêëìíîïðñòóôõö÷øùúûüýþ',
                      'ÀÂÈÊËÎÏ´ˋˆ¨˜ÙÛ₤¯Ýý°ÇçÑñ¡¿¤£¥§ƒ¢âêôûáéóúàèòùäëöüÅîØÆåíøæÄìÖÜÉïßÔÁÃãÐðÍÌÓÒÕõŠšÚŸÿÞþ·µ¶¾—¼½ªº«■»±');
END;
//
-- SQL Server functions called by the SQL-Server-only paths (and TSQL_DATETIME, which the
-- stand-in's rewrite of CONVERT(datetime, s) calls).
CREATE OR REPLACE FUNCTION GETDATE() RETURN DATETIME AS BEGIN RETURN SYSDATE(); END;
//
CREATE OR REPLACE FUNCTION SCOPE_IDENTITY() RETURN BIGINT AS BEGIN RETURN LAST_INSERT_ID(); END;
//
CREATE OR REPLACE FUNCTION LEN(s VARCHAR2) RETURN INT AS BEGIN RETURN CHAR_LENGTH(RTRIM(s)); END;
//
CREATE OR REPLACE FUNCTION REPLICATE(s VARCHAR2, n INT) RETURN VARCHAR2 AS BEGIN RETURN REPEAT(s, n); END;
//
-- HASHBYTES('SHA1', s) as hex digits, the form its one caller converts it to (CONVERT style 2).
CREATE OR REPLACE FUNCTION HASHBYTES(a VARCHAR2, s VARCHAR2) RETURN VARCHAR2 AS BEGIN RETURN UPPER(SHA1(s)); END;
//
CREATE OR REPLACE FUNCTION IIF(c INT, a VARCHAR2, b VARCHAR2) RETURN VARCHAR2 AS
BEGIN
  IF c THEN RETURN a; END IF;
  RETURN b;
END;
//
-- CONVERT(datetime, s): SQL Server reads 'yyyymmdd hh:mi:ss' as well as the ISO forms.
CREATE OR REPLACE FUNCTION TSQL_DATETIME(s VARCHAR2) RETURN DATETIME AS
BEGIN
  RETURN NVL(STR_TO_DATE(s, '%Y%m%d %H:%i:%s'), CAST(s AS DATETIME));
END;
//
CREATE OR REPLACE FUNCTION COL_LENGTH(t VARCHAR2, c VARCHAR2) RETURN INT AS
  n INT;
BEGIN
  SELECT MAX(COALESCE(CHARACTER_OCTET_LENGTH, NUMERIC_PRECISION, 8)) INTO n FROM information_schema.COLUMNS
   WHERE UPPER(TABLE_SCHEMA) = UPPER(SUBSTRING_INDEX(t, '.', 1))
     AND UPPER(TABLE_NAME) = UPPER(SUBSTRING_INDEX(t, '.', -1)) AND UPPER(COLUMN_NAME) = UPPER(c);
  RETURN n;
END;
//
DELIMITER ;

-- Catalog names: Oracle's ALL_TABLES and SQL Server's sys.schemas.
CREATE OR REPLACE VIEW FMA.ALL_TABLES AS
  SELECT UPPER(TABLE_SCHEMA) AS OWNER, UPPER(TABLE_NAME) AS TABLE_NAME FROM information_schema.TABLES;
CREATE OR REPLACE VIEW SYS.SCHEMAS AS
  SELECT UPPER(SCHEMA_NAME) AS NAME FROM information_schema.SCHEMATA;
