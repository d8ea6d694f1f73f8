-- kontniplan.mdb: the chart of accounts (column 2: the account is kept per partner); the build writes it also as the
-- ten variants by company type and entity (kontniplanbd, fb, rs, BObd, BOfb, BOrs, NObd, NOfb, NOrs, BK).
-- Built by the build (src/quaviria.vbproj) into an SQLite file read through the Jet stand-in (stubs/Dao.vb).

CREATE TABLE kontniplan (
  konto TEXT(255) COLLATE NOCASE,
  nazivkonta TEXT(255) COLLATE NOCASE,
  partner SHORT DEFAULT 0,
  oznaka TEXT(255) COLLATE NOCASE,
  napomena TEXT(255) COLLATE NOCASE
);

INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('0', 'Stalna sredstva i dugoročni plasmani', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('1', 'Zalihe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('13', 'Roba', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('133', 'Roba u prometu na veliko', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('1330', 'Roba u prometu na veliko', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('1335', 'Ukalkulisani PDV u zalihama robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('1339', 'Ukalkulisana razlika u cijeni robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2', 'Kratkoročna potraživanja, plasmani i gotovina', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('20', 'Kupci', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('201', 'Kupci - Republika Srpska', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2010', 'Kupci - Republika Srpska', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('202', 'Kupci - Federacija BiH', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2020', 'Kupci - Federacija BiH', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('203', 'Kupci - Brčko Distrikt', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2030', 'Kupci - Brčko Distrikt', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('204', 'Kupci u inostranstvu', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2040', 'Kupci u inostranstvu', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('24', 'Gotovina', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('241', 'Poslovni račun', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2410', 'Poslovni račun', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('243', 'Blagajna', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2430', 'Blagajna', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('249', 'Prelazni račun', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2490', 'Prelazni račun', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('27', 'Porez na dodatu vrijednost', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('270', 'Ulazni PDV', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('2700', 'Ulazni PDV', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('3', 'Kapital', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4', 'Obaveze', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('43', 'Obaveze iz poslovanja', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('432', 'Dobavljači - Republika Srpska', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4320', 'Dobavljači - Republika Srpska', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('433', 'Dobavljači - Federacija BiH', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4330', 'Dobavljači - Federacija BiH', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('434', 'Dobavljači - Brčko Distrikt', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4340', 'Dobavljači - Brčko Distrikt', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('435', 'Dobavljači u inostranstvu', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4350', 'Dobavljači u inostranstvu', 1);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('47', 'Obaveze za PDV', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('470', 'Obaveze za izlazni PDV', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4700', 'Obaveze za izlazni PDV', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4710', 'Obaveze za PDV - gotovinski promet', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4720', 'Obaveze za PDV - fizička lica', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('473', 'Obaveze za PDV po ostalim osnovama', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('4730', 'Obaveze za PDV po ostalim osnovama', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('5', 'Rashodi', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('50', 'Nabavna vrijednost prodate robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('501', 'Nabavna vrijednost prodate robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('5010', 'Nabavna vrijednost prodate robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('6', 'Prihodi', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('60', 'Prihodi od prodaje robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('601', 'Prihodi od prodaje robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('6010', 'Prihodi od prodaje robe', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('7', 'Otvaranje i zaključak računa stanja i uspjeha', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('8', 'Vanbilansna evidencija', 0);
INSERT INTO kontniplan (konto, nazivkonta, partner) VALUES ('9', 'Obračun troškova i učinaka', 0);
