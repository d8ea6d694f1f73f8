-- quaviria.mdb (in the program folder): the program's users.
-- Built by the build (src/quaviria.vbproj) into an SQLite file read through the Jet stand-in (stubs/Dao.vb).

CREATE TABLE administratori (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  imeiprezime TEXT(255) COLLATE NOCASE,
  korisnickoime TEXT(255) COLLATE NOCASE,
  lozinka TEXT(255) COLLATE NOCASE,
  nivo INTEGER
);
