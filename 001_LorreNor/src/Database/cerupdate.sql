-- CERUpdate.mdb, beside the program. Upgrade steps 2.4.0.7 and 2.7.1.1 open it and, when ElencoCER
-- has rows, replace the main database's CLASSIFICAZIONE_RIFIUTI with them (and show a message).
-- It is shipped empty: the main database template already holds the CER codes, so both steps
-- only record their version.

CREATE TABLE ElencoCER (
  CER VARCHAR(6) COLLATE NOCASE,
  DESCRIZIONE VARCHAR(255) COLLATE NOCASE,
  PERICOLOSO BIT DEFAULT 0
);
