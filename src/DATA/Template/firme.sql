-- firme.mdb, the main database that quaviria.ini [BAZE] PATH_GLAVNA_BAZA names: the companies (firme, read by position
-- 0-23) and their business units (poslovnejedinice).
-- Built by the build (src/quaviria.vbproj) into an SQLite file read through the Jet stand-in (stubs/Dao.vb).

CREATE TABLE firme (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  jib TEXT(255) COLLATE NOCASE,
  pdv TEXT(255) COLLATE NOCASE,
  naziv TEXT(255) COLLATE NOCASE,
  adresa TEXT(255) COLLATE NOCASE,
  mjesto TEXT(255) COLLATE NOCASE,
  drzava TEXT(255) COLLATE NOCASE,
  entitet TEXT(255) COLLATE NOCASE,
  bazadnevnika TEXT(255) COLLATE NOCASE,
  bazapartnera TEXT(255) COLLATE NOCASE,
  bazakontnogplana TEXT(255) COLLATE NOCASE,
  fasciklaepdv TEXT(255) COLLATE NOCASE,
  bazawelnerio TEXT(255) COLLATE NOCASE,
  telefon TEXT(255) COLLATE NOCASE,
  email TEXT(255) COLLATE NOCASE,
  weburl TEXT(255) COLLATE NOCASE,
  tipfirme TEXT(255) COLLATE NOCASE,
  tipfirmebezpj TEXT(255) COLLATE NOCASE,
  BazaSema TEXT(255) COLLATE NOCASE,
  DirektorijumFirma TEXT(255) COLLATE NOCASE,
  nazivbaze TEXT(255) COLLATE NOCASE,
  korisnickoime TEXT(255) COLLATE NOCASE,
  serverbaze TEXT(255) COLLATE NOCASE,
  lozinka TEXT(255) COLLATE NOCASE,
  webslanje SINGLE DEFAULT 0,
  datumpocetka TEXT(10) COLLATE NOCASE
);

CREATE TABLE poslovnejedinice (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  jibfirme TEXT(255) COLLATE NOCASE,
  jib TEXT(255) COLLATE NOCASE,
  naziv TEXT(255) COLLATE NOCASE,
  adresa TEXT(255) COLLATE NOCASE,
  mjesto TEXT(255) COLLATE NOCASE,
  entitet TEXT(255) COLLATE NOCASE,
  telefon TEXT(255) COLLATE NOCASE,
  TipPoslovneJedinica TEXT(255) COLLATE NOCASE,
  SifraPoslovneJediniceuPDV TEXT(255) COLLATE NOCASE,
  erkospath TEXT(255) COLLATE NOCASE,
  udaljena SHORT DEFAULT 0,
  analitika TEXT(3) COLLATE NOCASE,
  prmarza CURRENCY DEFAULT 0,
  praviruc SHORT DEFAULT 0,
  websajt TEXT(255) COLLATE NOCASE,
  webdir TEXT(255) COLLATE NOCASE,
  downdir TEXT(255) COLLATE NOCASE,
  ftpuser TEXT(255) COLLATE NOCASE,
  ftppasw TEXT(255) COLLATE NOCASE,
  extens TEXT(255) COLLATE NOCASE
);
