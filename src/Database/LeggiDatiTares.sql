-- Database of LeggiDatiTares (SQLite; text compares ignoring case as in Access). DatabaseInfo is
-- created by AggiornamentiVersione.
CREATE TABLE Utenti (Username TEXT COLLATE NOCASE, Password TEXT COLLATE NOCASE);
INSERT INTO Utenti VALUES ('admin', 'admin');

CREATE TABLE Sincronizzazione (CatastoPlanimetrieSincronizzati TEXT COLLATE NOCASE, CatastoDocfaSincronizzati TEXT COLLATE NOCASE);
INSERT INTO Sincronizzazione VALUES ('N', 'N');

CREATE TABLE DatiTipoImport (IDTipoImport INTEGER, DescrizioneTipoImport TEXT COLLATE NOCASE, DescrizioneShortTipoImport TEXT COLLATE NOCASE);
INSERT INTO DatiTipoImport VALUES (1, 'Dati metrici TARSU', 'TARSU'), (2, 'Dati metrici TARES 2013', 'TARES 2013');

CREATE TABLE Comuni (codice_catastale TEXT COLLATE NOCASE, comune TEXT COLLATE NOCASE, provincia TEXT COLLATE NOCASE, cap TEXT COLLATE NOCASE);
INSERT INTO Comuni VALUES ('L219', 'TORINO', 'TO', '10100'), ('F205', 'MILANO', 'MI', '20100'), ('H501', 'ROMA', 'RM', '00100'),
  ('D612', 'FIRENZE', 'FI', '50100'), ('F839', 'NAPOLI', 'NA', '80100'), ('A944', 'BOLOGNA', 'BO', '40100');

CREATE TABLE TipCategorieFabbricati (ID TEXT COLLATE NOCASE, Descrizione TEXT COLLATE NOCASE);
INSERT INTO TipCategorieFabbricati VALUES
  ('A01', 'Abitazioni di tipo signorile'), ('A02', 'Abitazioni di tipo civile'), ('A03', 'Abitazioni di tipo economico'),
  ('A04', 'Abitazioni di tipo popolare'), ('A05', 'Abitazioni di tipo ultrapopolare'), ('A06', 'Abitazioni di tipo rurale'),
  ('A07', 'Abitazioni in villini'), ('A08', 'Abitazioni in ville'), ('A09', 'Castelli, palazzi di eminenti pregi artistici o storici'),
  ('A10', 'Uffici e studi privati'), ('A11', 'Abitazioni ed alloggi tipici dei luoghi'),
  ('B01', 'Collegi, convitti, caserme'), ('B02', 'Case di cura ed ospedali'), ('B03', 'Prigioni e riformatori'), ('B04', 'Uffici pubblici'),
  ('B05', 'Scuole e laboratori scientifici'), ('B06', 'Biblioteche, musei, gallerie'), ('B07', 'Cappelle ed oratori'), ('B08', 'Magazzini sotterranei'),
  ('C01', 'Negozi e botteghe'), ('C02', 'Magazzini e locali di deposito'), ('C03', 'Laboratori per arti e mestieri'), ('C04', 'Fabbricati e locali per esercizi sportivi'),
  ('C05', 'Stabilimenti balneari e di acque curative'), ('C06', 'Stalle, scuderie, rimesse, autorimesse'), ('C07', 'Tettoie chiuse od aperte'),
  ('D01', 'Opifici'), ('D02', 'Alberghi e pensioni'), ('D03', 'Teatri, cinematografi, sale per concerti'), ('D04', 'Case di cura ed ospedali'),
  ('D05', 'Istituti di credito, cambio e assicurazione'), ('D06', 'Fabbricati per esercizi sportivi'), ('D07', 'Fabbricati per attività industriali'),
  ('D08', 'Fabbricati per attività commerciali'), ('D09', 'Edifici galleggianti o sospesi'), ('D10', 'Fabbricati per funzioni produttive agricole'),
  ('E01', 'Stazioni per servizi di trasporto'), ('E03', 'Costruzioni per speciali esigenze pubbliche'), ('E09', 'Altri edifici a destinazione particolare'),
  ('F01', 'Area urbana'), ('F02', 'Unità collabenti'), ('F03', 'Unità in corso di costruzione'), ('F04', 'Unità in corso di definizione'), ('F05', 'Lastrico solare');

CREATE TABLE Raggruppamenti (IDRaggruppamento INTEGER, DescrizioneRaggruppamento TEXT COLLATE NOCASE);
INSERT INTO Raggruppamenti VALUES (1, 'Abitazioni'), (2, 'Pertinenze'), (3, 'Uffici, negozi e laboratori'), (4, 'Opifici');
CREATE TABLE RaggruppamentiCategorie (IDRaggruppamento INTEGER, IDCategoria TEXT COLLATE NOCASE);
INSERT INTO RaggruppamentiCategorie VALUES (1, 'A01'), (1, 'A02'), (1, 'A03'), (1, 'A04'), (1, 'A05'), (1, 'A06'), (1, 'A07'), (1, 'A08'), (1, 'A09'), (1, 'A11'),
  (2, 'C02'), (2, 'C06'), (2, 'C07'), (3, 'A10'), (3, 'C01'), (3, 'C03'), (4, 'D01'), (4, 'D07');

CREATE TABLE TipAmbienti (CodiceAmbiente TEXT COLLATE NOCASE, DescrizioneAmbiente TEXT COLLATE NOCASE);
INSERT INTO TipAmbienti VALUES ('A', 'Vani principali e accessori diretti'), ('B', 'Accessori indiretti comunicanti'), ('C', 'Accessori indiretti non comunicanti'),
  ('D', 'Balconi e terrazzi comunicanti'), ('E', 'Balconi e terrazzi non comunicanti'), ('F', 'Aree scoperte'), ('G', 'Superfici non computate'), ('H', 'Vani principali (categorie C)');

CREATE TABLE CAT_PlanimetrieImport (IDImport INTEGER, DataImportazione DATE, NumeroRighe INTEGER);
CREATE TABLE CAT_Planimetrie (IDPlanimetria INTEGER, fIDImport INTEGER, Comune TEXT COLLATE NOCASE, Campo1 TEXT COLLATE NOCASE, Identificativo TEXT COLLATE NOCASE,
  Sezione TEXT COLLATE NOCASE, Foglio TEXT COLLATE NOCASE, Numero TEXT COLLATE NOCASE, Denominatore TEXT COLLATE NOCASE, Subalterno TEXT COLLATE NOCASE, NomeFile TEXT COLLATE NOCASE);

-- Dati metrici (TARSU and TARES 2013 files): one table per table of Schema\*.XSD, plus IDImport.
CREATE TABLE DatiRichiesta (IDImport INTEGER, DataIniziale DATE, N_File INTEGER, N_File_Tot INTEGER, fIDTipoImport INTEGER);
CREATE TABLE DatiOut (IDImport INTEGER, Comune TEXT COLLATE NOCASE, DatiOut_Id TEXT COLLATE NOCASE);
CREATE TABLE Uiu (IDImport INTEGER, Categoria TEXT COLLATE NOCASE, Superficie REAL, Uiu_Id TEXT COLLATE NOCASE, DatiOut_Id TEXT COLLATE NOCASE);
CREATE TABLE Identificativo (IDImport INTEGER, SezUrb TEXT COLLATE NOCASE, Foglio TEXT COLLATE NOCASE, Numero TEXT COLLATE NOCASE, Denominatore TEXT COLLATE NOCASE,
  Sub TEXT COLLATE NOCASE, Uiu_Id TEXT COLLATE NOCASE, IncrociaDocfa TEXT COLLATE NOCASE, IncrociaPlanimetria TEXT COLLATE NOCASE);
CREATE TABLE Indirizzo (IDImport INTEGER, Toponimo TEXT COLLATE NOCASE, Denom TEXT COLLATE NOCASE, Civico TEXT COLLATE NOCASE, Localita TEXT COLLATE NOCASE, Uiu_Id TEXT COLLATE NOCASE);
CREATE TABLE Ubicazione (IDImport INTEGER, Piano TEXT COLLATE NOCASE, Interno TEXT COLLATE NOCASE, Scala TEXT COLLATE NOCASE, Uiu_Id TEXT COLLATE NOCASE);
CREATE TABLE DatiMetrici (IDImport INTEGER, Ambiente TEXT COLLATE NOCASE, SuperficieA REAL, Altezza REAL, AltezzaMax REAL, Uiu_Id TEXT COLLATE NOCASE);
CREATE TABLE DatiNuovi (IDImport INTEGER, SuperficieTotale REAL, Uiu_Id TEXT COLLATE NOCASE);
CREATE TABLE Soggetti (IDImport INTEGER, Soggetti_Id TEXT COLLATE NOCASE, Uiu_Id TEXT COLLATE NOCASE);
CREATE TABLE Pf (IDImport INTEGER, CF TEXT COLLATE NOCASE, Cognome TEXT COLLATE NOCASE, Nome TEXT COLLATE NOCASE, Sesso INTEGER, DataNascita TEXT COLLATE NOCASE,
  Comune TEXT COLLATE NOCASE, Pf_Id TEXT COLLATE NOCASE, Soggetti_Id TEXT COLLATE NOCASE);
CREATE TABLE Pnf (IDImport INTEGER, CF TEXT COLLATE NOCASE, Denominazione TEXT COLLATE NOCASE, Sede TEXT COLLATE NOCASE, Pnf_Id TEXT COLLATE NOCASE, Soggetti_Id TEXT COLLATE NOCASE);
-- Other tables of a flow that TarsuEsplora.EliminaFlusso empties.
CREATE TABLE DatiAtto (IDImport INTEGER);
CREATE TABLE EsitiAgenzia (IDImport INTEGER);
CREATE TABLE EsitiComune (IDImport INTEGER);
CREATE TABLE Quadratura (IDImport INTEGER);
CREATE TABLE Repertorio (IDImport INTEGER);
CREATE TABLE Riepilogo (IDImport INTEGER);
CREATE TABLE Provvedimento (IDImport INTEGER);
CREATE TABLE CodiceStradaNazionale (IDImport INTEGER);
