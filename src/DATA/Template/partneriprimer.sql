-- partneriprimer.mdb: the sample that frmPartneri opens of a table to import partners from: the columns in the order
-- partneri has them (the import copies them by position), and one partner.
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

INSERT INTO partneri (sifra, naziv, adresa, ptt, mjesto, entitet, drzava, tippartnera, jib, pdv, web, email)
  VALUES ('1', 'Primjer d.o.o.', 'Glavna 1', '78000', 'Banja Luka', 'Republika Srpska', 'Bosna i Hercegovina',
          '0 - Registrovani PDV obveznik', '4400000000000', '400000000000', 'info@primjer.ba', '051000000');
