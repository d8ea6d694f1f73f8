-- partneri.mdb: partners (column 11 web holds the e-mail, 12 email the telephone, as the code reads them) and countries.
-- Built by the build (src/quaviria.vbproj) into an SQLite file read through the Jet stand-in (stubs/Dao.vb).

CREATE TABLE partneri (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  sifra TEXT(255) COLLATE NOCASE,
  naziv TEXT(255) COLLATE NOCASE,
  adresa TEXT(255) COLLATE NOCASE,
  ptt TEXT(255) COLLATE NOCASE,
  mjesto TEXT(255) COLLATE NOCASE,
  entitet TEXT(255) COLLATE NOCASE,
  drzava TEXT(255) COLLATE NOCASE,
  tippartnera TEXT(255) COLLATE NOCASE,
  jib TEXT(255) COLLATE NOCASE,
  pdv TEXT(255) COLLATE NOCASE,
  web TEXT(255) COLLATE NOCASE,
  email TEXT(255) COLLATE NOCASE
);

CREATE TABLE drzave (
  Naziv TEXT(255) COLLATE NOCASE
);

