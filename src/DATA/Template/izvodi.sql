-- izvodi.mdb (built as template/izvodi.mdb): banks, booking kinds for bank statements, statements and their lines.
-- Built by the build (src/quaviria.vbproj) into an SQLite file read through the Jet stand-in (stubs/Dao.vb).

CREATE TABLE banke (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  sifra TEXT(255) COLLATE NOCASE,
  nazivbanke TEXT(255) COLLATE NOCASE,
  konto TEXT(255) COLLATE NOCASE,
  adresa TEXT(255) COLLATE NOCASE,
  mjesto TEXT(255) COLLATE NOCASE,
  ziroracun TEXT(255) COLLATE NOCASE
);

CREATE TABLE tipoviknjizenja (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  tipdok TEXT(255) COLLATE NOCASE,
  nazivdok TEXT(255) COLLATE NOCASE,
  konto TEXT(255) COLLATE NOCASE,
  opis TEXT(255) COLLATE NOCASE,
  potrazna TEXT(255) COLLATE NOCASE
);

CREATE TABLE izvodi_osnovna (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  brojizvoda TEXT(255) COLLATE NOCASE,
  banka TEXT(255) COLLATE NOCASE,
  konto TEXT(255) COLLATE NOCASE,
  datumizvoda TEXT(255) COLLATE NOCASE,
  napomena TEXT(255) COLLATE NOCASE
);

CREATE TABLE izvodi_stavke (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  datum TEXT(255) COLLATE NOCASE,
  opis TEXT(255) COLLATE NOCASE,
  konto TEXT(255) COLLATE NOCASE,
  nazivkonta TEXT(255) COLLATE NOCASE,
  partnersifra TEXT(255) COLLATE NOCASE,
  partnernaziv TEXT(255) COLLATE NOCASE,
  partnermjesto TEXT(255) COLLATE NOCASE,
  partnerentitet TEXT(255) COLLATE NOCASE,
  partnertip TEXT(255) COLLATE NOCASE,
  partnerjib TEXT(255) COLLATE NOCASE,
  partnerpdv TEXT(255) COLLATE NOCASE,
  nateret CURRENCY DEFAULT 0,
  ukorist CURRENCY DEFAULT 0,
  saldo CURRENCY DEFAULT 0,
  brojizvoda TEXT(255) COLLATE NOCASE,
  banka TEXT(255) COLLATE NOCASE
);
