-- Work-area database (RiferimentoAreaLavoro). The print tables (DDM, Formulario, RegCaricoScarico,
-- "Dati Magazzino", "Statistica Redditività", "Dati Statistici", ORSoR, ORSoQTA, ORSoNI) are
-- dropped and created again by the program before each print; only Allegato, the MUD attachment
-- list (Mud_Export.cmdStampa_Click), is expected to exist.

CREATE TABLE Allegato (
  nprogr SMALLINT,
  Anno INTEGER,
  CodiceFiscale VARCHAR(30) COLLATE NOCASE,
  RagioneSociale VARCHAR(100) COLLATE NOCASE,
  NIscrizioneUL VARCHAR(50) COLLATE NOCASE,
  SedeUL VARCHAR(100) COLLATE NOCASE,
  totProgr SMALLINT
);
