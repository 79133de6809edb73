-- Istat.mdb, beside the program. The company form looks up ATECO codes in Attivita; the upgrade
-- steps (AggiornaCodiciISTAT) reload COMUNI, PROVINCIE and NAZIONI of the main database from
-- COMUNI, PROVINCE and NAZIONI here. A small sample, not the full catalogues.
-- NAZIONI lists foreign countries only: the reload keeps the main database's ITALIA row.

CREATE TABLE COMUNI (
  CODICE VARCHAR(6) COLLATE NOCASE,
  DESCRIZIONE VARCHAR(100) COLLATE NOCASE,
  PROVINCIA VARCHAR(2) COLLATE NOCASE,
  CAP VARCHAR(5) COLLATE NOCASE,
  CodiceRegione VARCHAR(2) COLLATE NOCASE,
  CodiceProvincia VARCHAR(3) COLLATE NOCASE,
  CodiceComune VARCHAR(3) COLLATE NOCASE
);

CREATE TABLE PROVINCE (
  CODICE VARCHAR(3) COLLATE NOCASE,
  PROVINCIA VARCHAR(2) COLLATE NOCASE,
  DESCRIZIONE VARCHAR(50) COLLATE NOCASE,
  REGIONE VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE NAZIONI (
  "Unione Europea" VARCHAR(60) COLLATE NOCASE,
  "European Union" VARCHAR(60) COLLATE NOCASE,
  "Cod Stato" INTEGER
);

CREATE TABLE Attivita (
  Codice VARCHAR(8) COLLATE NOCASE,
  Descrizione VARCHAR(255) COLLATE NOCASE
);

INSERT INTO PROVINCE (CODICE, PROVINCIA, DESCRIZIONE, REGIONE) VALUES
  ('001', 'TO', 'TORINO', 'PIEMONTE'),
  ('010', 'GE', 'GENOVA', 'LIGURIA'),
  ('012', 'VA', 'VARESE', 'LOMBARDIA'),
  ('013', 'CO', 'COMO', 'LOMBARDIA'),
  ('014', 'SO', 'SONDRIO', 'LOMBARDIA'),
  ('015', 'MI', 'MILANO', 'LOMBARDIA'),
  ('016', 'BG', 'BERGAMO', 'LOMBARDIA'),
  ('017', 'BS', 'BRESCIA', 'LOMBARDIA'),
  ('018', 'PV', 'PAVIA', 'LOMBARDIA'),
  ('019', 'CR', 'CREMONA', 'LOMBARDIA'),
  ('020', 'MN', 'MANTOVA', 'LOMBARDIA'),
  ('022', 'TN', 'TRENTO', 'TRENTINO-ALTO ADIGE'),
  ('023', 'VR', 'VERONA', 'VENETO'),
  ('027', 'VE', 'VENEZIA', 'VENETO'),
  ('028', 'PD', 'PADOVA', 'VENETO'),
  ('037', 'BO', 'BOLOGNA', 'EMILIA-ROMAGNA'),
  ('048', 'FI', 'FIRENZE', 'TOSCANA'),
  ('058', 'RM', 'ROMA', 'LAZIO'),
  ('063', 'NA', 'NAPOLI', 'CAMPANIA'),
  ('072', 'BA', 'BARI', 'PUGLIA'),
  ('082', 'PA', 'PALERMO', 'SICILIA'),
  ('097', 'LC', 'LECCO', 'LOMBARDIA'),
  ('098', 'LO', 'LODI', 'LOMBARDIA'),
  ('108', 'MB', 'MONZA E DELLA BRIANZA', 'LOMBARDIA');

INSERT INTO COMUNI (CODICE, DESCRIZIONE, PROVINCIA, CAP, CodiceRegione, CodiceProvincia, CodiceComune) VALUES
  ('001272', 'TORINO', 'TO', '10121', '01', '001', '272'),
  ('010025', 'GENOVA', 'GE', '16121', '07', '010', '025'),
  ('012133', 'VARESE', 'VA', '21100', '03', '012', '133'),
  ('013075', 'COMO', 'CO', '22100', '03', '013', '075'),
  ('014061', 'SONDRIO', 'SO', '23100', '03', '014', '061'),
  ('015118', 'LEGNANO', 'MI', '20025', '03', '015', '118'),
  ('015146', 'MILANO', 'MI', '20121', '03', '015', '146'),
  ('015182', 'RHO', 'MI', '20017', '03', '015', '182'),
  ('015209', 'SESTO SAN GIOVANNI', 'MI', '20099', '03', '015', '209'),
  ('016024', 'BERGAMO', 'BG', '24121', '03', '016', '024'),
  ('016219', 'TREVIGLIO', 'BG', '24047', '03', '016', '219'),
  ('017029', 'BRESCIA', 'BS', '25121', '03', '017', '029'),
  ('017030', 'BRIONE', 'BS', '25060', '03', '017', '030'),
  ('017067', 'DESENZANO DEL GARDA', 'BS', '25015', '03', '017', '067'),
  ('018110', 'PAVIA', 'PV', '27100', '03', '018', '110'),
  ('019036', 'CREMONA', 'CR', '26100', '03', '019', '036'),
  ('020030', 'MANTOVA', 'MN', '46100', '03', '020', '030'),
  ('022205', 'TRENTO', 'TN', '38121', '04', '022', '205'),
  ('023091', 'VERONA', 'VR', '37121', '05', '023', '091'),
  ('027042', 'VENEZIA', 'VE', '30121', '05', '027', '042'),
  ('028060', 'PADOVA', 'PD', '35121', '05', '028', '060'),
  ('037006', 'BOLOGNA', 'BO', '40121', '08', '037', '006'),
  ('048017', 'FIRENZE', 'FI', '50121', '09', '048', '017'),
  ('058091', 'ROMA', 'RM', '00118', '12', '058', '091'),
  ('063049', 'NAPOLI', 'NA', '80121', '15', '063', '049'),
  ('072006', 'BARI', 'BA', '70121', '16', '072', '006'),
  ('082053', 'PALERMO', 'PA', '90121', '19', '082', '053'),
  ('097042', 'LECCO', 'LC', '23900', '03', '097', '042'),
  ('098031', 'LODI', 'LO', '26900', '03', '098', '031'),
  ('108033', 'MONZA', 'MB', '20900', '03', '108', '033');

INSERT INTO NAZIONI ("Unione Europea", "European Union", "Cod Stato") VALUES
  ('ALBANIA', 'ALBANIA', 201),
  ('AUSTRIA', 'AUSTRIA', 203),
  ('BELGIO', 'BELGIUM', 206),
  ('FRANCIA', 'FRANCE', 215),
  ('GERMANIA', 'GERMANY', 216),
  ('REGNO UNITO', 'UNITED KINGDOM', 219),
  ('GRECIA', 'GREECE', 220),
  ('PAESI BASSI', 'NETHERLANDS', 232),
  ('PORTOGALLO', 'PORTUGAL', 234),
  ('ROMANIA', 'ROMANIA', 235),
  ('SAN MARINO', 'SAN MARINO', 236),
  ('SPAGNA', 'SPAIN', 239),
  ('SVIZZERA', 'SWITZERLAND', 241),
  ('CINA', 'CHINA', 314),
  ('MAROCCO', 'MOROCCO', 436),
  ('STATI UNITI D''AMERICA', 'UNITED STATES OF AMERICA', 536);

INSERT INTO Attivita (Codice, Descrizione) VALUES
  ('10.11.00', 'Produzione di carne non di volatili e di prodotti della macellazione'),
  ('25.62.00', 'Lavori di meccanica generale'),
  ('38.11.00', 'Raccolta di rifiuti solidi non pericolosi'),
  ('38.12.00', 'Raccolta di rifiuti pericolosi solidi e non solidi'),
  ('38.21.01', 'Produzione di compost'),
  ('38.21.09', 'Trattamento e smaltimento di altri rifiuti non pericolosi'),
  ('38.22.00', 'Trattamento e smaltimento di rifiuti pericolosi'),
  ('38.31.10', 'Demolizione di carcasse'),
  ('38.32.10', 'Recupero e cernita di materiali metallici'),
  ('38.32.20', 'Recupero e cernita di materiali plastici'),
  ('41.20.00', 'Costruzione di edifici residenziali e non residenziali'),
  ('45.20.10', 'Riparazioni meccaniche di autoveicoli'),
  ('46.77.10', 'Commercio all''ingrosso di rottami e sottoprodotti metallici della lavorazione industriale'),
  ('49.41.00', 'Trasporto di merci su strada'),
  ('86.10.10', 'Ospedali e case di cura generici');
