-- The local database maindb.ngm (SQLite), with the columns the form's SQL uses. Dates are
-- DATETIME text 'yyyy-MM-dd HH:mm:ss' (CData writes Jet's #date# literals so); numbers the
-- form compares unquoted are INTEGER or DOUBLE; the rest is TEXT.
CREATE TABLE cashyou (enum TEXT, ecode TEXT, f1 TEXT, eproc TEXT);
CREATE TABLE cardscharge (cardid TEXT, evalue INTEGER, estatus INTEGER DEFAULT 0, eets INTEGER DEFAULT 0);
CREATE TABLE cardschargearch (cardid TEXT, xdate DATETIME, etel TEXT);
CREATE TABLE vcnums (mobnum TEXT, enums INTEGER, evalue INTEGER);
CREATE TABLE vcnumsrun (mobnum TEXT, xdate DATETIME, enums INTEGER, mobnum2 TEXT);
CREATE TABLE svrnums (mobnum TEXT, edscrp TEXT, enote TEXT, srvmsg TEXT);
CREATE TABLE numsBal (eid INTEGER PRIMARY KEY AUTOINCREMENT, mobnum TEXT, xdate DATETIME, evalue DOUBLE, enums TEXT);
CREATE TABLE numsgifts (mobnum TEXT, xdate DATETIME, evalue DOUBLE, enums INTEGER);
CREATE TABLE orngtransfers (mobnum TEXT, xdate DATETIME, evalue DOUBLE, accname TEXT, dateinf INTEGER, dateyear INTEGER, enums INTEGER);
CREATE TABLE smssave01 (enum TEXT, ecode TEXT, eproc TEXT);
CREATE TABLE smssave02 (enum TEXT, ecode TEXT, eproc TEXT);
CREATE TABLE smssave03 (enum TEXT, ecode TEXT, eproc TEXT);
CREATE TABLE smssave04 (enum TEXT, ecode TEXT, eproc TEXT);
CREATE TABLE smssave05 (enum TEXT, ecode TEXT, f1 TEXT, eproc TEXT);
CREATE TABLE smsvoda (enum TEXT, ecode TEXT, f1 TEXT, eproc TEXT);
CREATE TABLE Smsfawry (enum TEXT, ecode TEXT, f1 TEXT, eproc TEXT);
