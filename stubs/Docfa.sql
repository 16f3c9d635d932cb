-- Stand-in for the database of the suite's DOCFA reader (the product that ProductConnection names
-- Docfa): the tables and columns that Docfa.vb reads. Its archive lies beside the file:
-- Archivio\<fIDImport>\<protocol>.DAT and Archivio\<fIDImport>\Planimetrie\<name>.<nnn>.tif.
CREATE TABLE DatiGenerali (fIDImportIDDocfa TEXT COLLATE NOCASE, fIDImport INTEGER, fIDDocfa TEXT COLLATE NOCASE,
  DataRealizzazioneVariazione DATE, NumeroMappale TEXT COLLATE NOCASE, DataMappale DATE);
CREATE TABLE UnitaImmobiliari (IDUnitaImmobiliari INTEGER, fIDImport INTEGER, fIDImportIDDocfa TEXT COLLATE NOCASE, Sezione TEXT COLLATE NOCASE,
  Foglio TEXT COLLATE NOCASE, Numero TEXT COLLATE NOCASE, Denominatore INTEGER, Subalterno TEXT COLLATE NOCASE, Indirizzo TEXT COLLATE NOCASE,
  TipoOperazione TEXT COLLATE NOCASE);
CREATE TABLE TipoVariazione (CodiceVariazione TEXT COLLATE NOCASE, DescrizioneVariazione TEXT COLLATE NOCASE);
INSERT INTO TipoVariazione VALUES ('C', 'Costituzione'), ('V', 'Variazione'), ('S', 'Soppressione');
CREATE TABLE Schede (fIDImport INTEGER, fIDImportIDDocfa TEXT COLLATE NOCASE, IdentificativoImmobile TEXT COLLATE NOCASE,
  NomeFilePlanimetrico TEXT COLLATE NOCASE, NumeroScheda INTEGER, Scala TEXT COLLATE NOCASE);
CREATE TABLE DatiCensuari (fIDImportIDDocfa TEXT COLLATE NOCASE, IdentificativoImmobile TEXT COLLATE NOCASE, SezioneUrbana TEXT COLLATE NOCASE,
  Foglio TEXT COLLATE NOCASE, Numero TEXT COLLATE NOCASE, Subalterno TEXT COLLATE NOCASE);
