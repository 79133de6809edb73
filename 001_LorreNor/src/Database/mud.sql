-- mud.mdb, in the reports folder (DirectoryReports). The MUD compilation (MUDAutomatico*) writes
-- these tables and the MUD export (MUDExport*, Mud_Export) reads them.
-- Keys are handed out by the program from the CMUD, CRIFMUD and CANAMUD parameters.
-- Quantities default to 0 because the compilation adds to the value of a freshly added row.
-- MUDRiassuntivo.email is added by upgrade 2.2.2.

CREATE TABLE MUDRiassuntivo (
  CodiceMud INTEGER,
  CodiceUnitaLocale INTEGER,
  Anno VARCHAR(4) COLLATE NOCASE,
  Data DATETIME,
  TipoVersamento SMALLINT
);
CREATE UNIQUE INDEX MUDRiassuntivo_PrimaryKey ON MUDRiassuntivo (CodiceMud);

CREATE TABLE MUDSchedaRif (
  CodiceSchedaRif INTEGER,
  CodiceMud INTEGER,
  progr SMALLINT DEFAULT 0,
  CodiceEuropeoRifiuto VARCHAR(6) COLLATE NOCASE,
  StatoFisico SMALLINT DEFAULT 0,
  Intermediario BIT DEFAULT 0,
  IsImpianto BIT DEFAULT 0,
  IDCategoriaRAEE INTEGER,
  RifiutoProdotto DOUBLE DEFAULT 0,
  RifiutoProdottoEsterno DOUBLE DEFAULT 0,
  RifiutoRicevuto DOUBLE DEFAULT 0,
  RifiutoTrasportato DOUBLE DEFAULT 0,
  RifiutoStoccato DOUBLE DEFAULT 0,
  RifiutoTrattato DOUBLE DEFAULT 0,
  RifiutoSmaltito DOUBLE DEFAULT 0,
  RifiutoDR DOUBLE DEFAULT 0,
  CapacitaResidua DOUBLE DEFAULT 0,
  CategoriaDiscarica VARCHAR(2) COLLATE NOCASE,
  UnitaMisura SMALLINT DEFAULT 0,
  Trattamento INTEGER DEFAULT 0
);
CREATE UNIQUE INDEX MUDSchedaRif_PrimaryKey ON MUDSchedaRif (CodiceSchedaRif);
CREATE INDEX MUDSchedaRif_CodiceMud ON MUDSchedaRif (CodiceMud);

CREATE TABLE MUDAnaliticoRif (
  CodiceMudAnal INTEGER,
  CodiceSchedaRif INTEGER,
  progr SMALLINT DEFAULT 0,
  Scheda VARCHAR(10) COLLATE NOCASE,
  UnitaLocale INTEGER DEFAULT 0,
  Comune VARCHAR(50) COLLATE NOCASE,
  Provincia VARCHAR(2) COLLATE NOCASE,
  Destino VARCHAR(50) COLLATE NOCASE,
  Classificazione SMALLINT DEFAULT 0,
  UnitaMisura SMALLINT DEFAULT 0,
  Quantita DOUBLE DEFAULT 0,
  QuantitaRecupero DOUBLE DEFAULT 0,
  QuantitaSmaltimento DOUBLE DEFAULT 0,
  QuantitaDiscarica DOUBLE DEFAULT 0,
  QuantitaIncenerimento DOUBLE DEFAULT 0,
  Giacenza DOUBLE DEFAULT 0,
  Trattamento INTEGER DEFAULT 0,
  BasCod VARCHAR(5) COLLATE NOCASE,
  CeeCod VARCHAR(10) COLLATE NOCASE
);
CREATE UNIQUE INDEX MUDAnaliticoRif_PrimaryKey ON MUDAnaliticoRif (CodiceMudAnal);
CREATE INDEX MUDAnaliticoRif_CodiceSchedaRif ON MUDAnaliticoRif (CodiceSchedaRif);

-- Municipal waste sheets: read by the export only.
CREATE TABLE MUDRSUComune (
  CodiceRSUComune INTEGER,
  CodiceMud INTEGER,
  UtenzeOrdinarie INTEGER DEFAULT 0,
  UtenzeDiverse INTEGER DEFAULT 0,
  Attivita VARCHAR(50) COLLATE NOCASE,
  NonDifferenziata DOUBLE DEFAULT 0,
  Organico DOUBLE DEFAULT 0,
  Vetro DOUBLE DEFAULT 0,
  Carta DOUBLE DEFAULT 0,
  Plastica DOUBLE DEFAULT 0,
  Ingombranti DOUBLE DEFAULT 0,
  Alluminio DOUBLE DEFAULT 0,
  Farmaci DOUBLE DEFAULT 0,
  Pile DOUBLE DEFAULT 0,
  Contenitori DOUBLE DEFAULT 0,
  Altre DOUBLE DEFAULT 0
);
CREATE UNIQUE INDEX MUDRSUComune_PrimaryKey ON MUDRSUComune (CodiceRSUComune);

CREATE TABLE MUDSchedaRSUComune (
  CodiceSchedeRSUComune INTEGER,
  CodiceRSUComune INTEGER,
  Scheda VARCHAR(10) COLLATE NOCASE,
  UnitaLocale INTEGER DEFAULT 0,
  Quantita DOUBLE DEFAULT 0,
  Organico DOUBLE DEFAULT 0,
  Vetro DOUBLE DEFAULT 0,
  Carta DOUBLE DEFAULT 0,
  Plastica DOUBLE DEFAULT 0,
  Ingombranti DOUBLE DEFAULT 0,
  Alluminio DOUBLE DEFAULT 0,
  Farmaci DOUBLE DEFAULT 0,
  Pile DOUBLE DEFAULT 0,
  Contenitori DOUBLE DEFAULT 0,
  Altre DOUBLE DEFAULT 0
);
CREATE UNIQUE INDEX MUDSchedaRSUComune_PrimaryKey ON MUDSchedaRSUComune (CodiceSchedeRSUComune);

-- The declarant (one row). Mud_Export cuts each value to the field size before saving it.
CREATE TABLE Mudcompilatore (
  CodiceFiscale VARCHAR(16) COLLATE NOCASE,
  RagioneSociale VARCHAR(60) COLLATE NOCASE,
  Via VARCHAR(30) COLLATE NOCASE,
  Civico VARCHAR(10) COLLATE NOCASE,
  Cap VARCHAR(5) COLLATE NOCASE,
  Comune VARCHAR(30) COLLATE NOCASE,
  ISTAT_COMUNE VARCHAR(6) COLLATE NOCASE,
  Provincia VARCHAR(2) COLLATE NOCASE,
  Prefisso VARCHAR(5) COLLATE NOCASE,
  Telefono VARCHAR(15) COLLATE NOCASE,
  ImportoVersato CURRENCY,
  NCCPostale VARCHAR(12) COLLATE NOCASE,
  Intestatario VARCHAR(60) COLLATE NOCASE,
  DataVersamento DATETIME
);

-- Packaging sheets: counted by the export (TipoScheda M1, M2, RI, TI).
CREATE TABLE imballaggi (
  CodiceMud INTEGER,
  TipoScheda VARCHAR(2) COLLATE NOCASE
);
