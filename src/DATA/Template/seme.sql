-- seme.mdb: posting schemes per document type (sema) and the document types (korisnik: code, 0 incoming / 1 outgoing /
-- 2 other, name, short name for posting descriptions). Also built as template/seme.mdb.
-- Built by the build (src/quaviria.vbproj) into an SQLite file read through the Jet stand-in (stubs/Dao.vb).

CREATE TABLE sema (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  dokument TEXT(255) COLLATE NOCASE,
  vrstapj TEXT(255) COLLATE NOCASE,
  drzava TEXT(255) COLLATE NOCASE,
  entitet TEXT(255) COLLATE NOCASE,
  vrstak TEXT(255) COLLATE NOCASE,
  konto TEXT(255) COLLATE NOCASE,
  iznosd TEXT(255) COLLATE NOCASE,
  iznosp TEXT(255) COLLATE NOCASE,
  nazivdok TEXT(255) COLLATE NOCASE,
  KONTOBD TEXT(255) COLLATE NOCASE,
  KONTOFB TEXT(255) COLLATE NOCASE,
  KONTORS TEXT(255) COLLATE NOCASE
);

CREATE TABLE korisnik (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  idbroj TEXT(255) COLLATE NOCASE,
  tipulazizlaz SHORT DEFAULT 0,
  naziv TEXT(255) COLLATE NOCASE,
  opis TEXT(255) COLLATE NOCASE
);

INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('01', 0, 'Ulazna faktura roba sa kalkulacijom', 'UFR');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('02', 0, 'Ulazna faktura usluge', 'UFU');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('03', 0, 'Ulazna faktura materijal', 'UFM');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('04', 0, 'Ulazna faktura za VLASTITE POTREBE', 'UFV');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('05', 0, 'Ulazna faktura AVANS', 'UFA');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('06', 0, 'Radni nalog - proizvodna kalkulacija', 'RNP');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('07', 0, 'Radni nalog - servis', 'RNS');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('08', 0, 'Knjižna obavijest dobavljača', 'KOD');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('11', 1, 'Izlazna faktura roba', 'IFR');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('12', 1, 'Izlazna faktura proizvodi', 'IFP');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('13', 1, 'Izlazna faktura usluge', 'IFU');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('14', 1, 'Izlazna faktura VLASTITA POTROSNJA', 'IFV');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('15', 1, 'Izlazna faktura AVANS', 'IFA');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('16', 1, 'Dnevni promet registar kase', 'DPK');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('17', 1, 'Knjižna obavijest kupci', 'KOK');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('21', 2, 'Izvodi sa banke naplata', 'IZN');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('22', 2, 'Izvodi sa banke isplata', 'IZI');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('23', 2, 'Troskovi', 'TR');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('24', 2, 'Plate', 'PL');
INSERT INTO korisnik (idbroj, tipulazizlaz, naziv, opis) VALUES ('31', 2, 'Prihodi', 'PR');
