-- STAND-IN for the ERP's company database (SQL Server), which can't be had here: PostgreSQL with
-- the CDN tables and columns that the program and the stand-in ERP objects read and write, the
-- dbo schema for dbo.JK_DostepneMagTwr, the + on text that the given T-SQL uses, and a small
-- sample company. Its text columns are citext, so that they compare and sort without regard to case,
-- as the company database's usual collation does. Loaded by stubs/start_db.sh.

CREATE EXTENSION citext;
CREATE SCHEMA cdn;
CREATE SCHEMA dbo;
CREATE OPERATOR public.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);

CREATE TABLE cdn.magazyny (mag_magid int PRIMARY KEY, mag_symbol citext NOT NULL UNIQUE, mag_nazwa citext NOT NULL);
CREATE TABLE cdn.towary (twr_twrid int PRIMARY KEY, twr_kod citext NOT NULL, twr_ean citext NOT NULL DEFAULT '', twr_nazwa citext NOT NULL,
  twr_typ smallint NOT NULL, twr_produkt smallint NOT NULL, twr_nieaktywny smallint NOT NULL DEFAULT 0, twr_jm citext NOT NULL, twr_twcnumer int NOT NULL DEFAULT 2);
CREATE TABLE cdn.twrceny (twc_twrid int NOT NULL REFERENCES cdn.towary, twc_twcnumer int NOT NULL, twc_wartosc numeric(15,2) NOT NULL, twc_waluta citext NOT NULL DEFAULT 'PLN',
  PRIMARY KEY (twc_twrid, twc_twcnumer));
CREATE TABLE cdn.prodreceptury (pdr_pdrid int PRIMARY KEY, pdr_twrid int NOT NULL REFERENCES cdn.towary, pdr_kod citext NOT NULL, pdr_nazwa citext NOT NULL,
  pdr_domyslna smallint NOT NULL, pdr_ilosc numeric(15,4) NOT NULL, pdr_jm citext NOT NULL);
CREATE TABLE cdn.prodskladniki (pds_pdsid int PRIMARY KEY, pds_pdrid int NOT NULL REFERENCES cdn.prodreceptury, pds_twrid int NOT NULL REFERENCES cdn.towary,
  pds_magid int NOT NULL REFERENCES cdn.magazyny, pds_ilosc numeric(15,4) NOT NULL, pds_jm citext NOT NULL, pds_iloscjm numeric(15,4) NOT NULL, pds_prodid int REFERENCES cdn.towary);
-- Stock received into a warehouse on a date, and quantities reserved for release by a date.
CREATE TABLE cdn.twrzasoby (twz_twrid int NOT NULL REFERENCES cdn.towary, twz_magid int NOT NULL REFERENCES cdn.magazyny, twz_ilosc numeric(15,4) NOT NULL, twz_data date NOT NULL);
CREATE TABLE cdn.rezerwacje (rez_twrid int NOT NULL REFERENCES cdn.towary, rez_magid int NOT NULL REFERENCES cdn.magazyny, rez_ilosc numeric(15,4) NOT NULL, rez_datarealizacji date NOT NULL);
CREATE TABLE cdn.kontrahenci (knt_kntid int PRIMARY KEY, knt_kod citext NOT NULL);
CREATE TABLE cdn.dokdefinicje (ddf_ddfid int PRIMARY KEY, ddf_symbol citext NOT NULL UNIQUE, ddf_nazwa citext NOT NULL);
-- Warehouse documents (header and lines) and the links between documents.
CREATE TABLE cdn.tranag (trn_trnid serial PRIMARY KEY, trn_ddfid int NOT NULL REFERENCES cdn.dokdefinicje, trn_typdokumentu int NOT NULL, trn_rodzaj int NOT NULL,
  trn_numernr int NOT NULL, trn_numerpelny citext NOT NULL, trn_datadok date NOT NULL, trn_datawys date NOT NULL, trn_bufor smallint NOT NULL, trn_podid int REFERENCES cdn.kontrahenci);
CREATE TABLE cdn.traelem (tre_treid serial PRIMARY KEY, tre_trnid int NOT NULL REFERENCES cdn.tranag, tre_twrid int NOT NULL REFERENCES cdn.towary, tre_ilosc numeric(15,4) NOT NULL,
  tre_jm citext, tre_cena numeric(15,2) NOT NULL, tre_magid int NOT NULL REFERENCES cdn.magazyny, tre_twropis citext);
CREATE TABLE cdn.tranagrelacje (trr_trrid serial PRIMARY KEY, trr_trntyp int NOT NULL, trr_trnid int NOT NULL, trr_fatyp int NOT NULL, trr_faid int NOT NULL, trr_flaga smallint NOT NULL);

INSERT INTO cdn.magazyny VALUES (1, 'MAGAZYN', 'Magazyn główny'), (2, 'CHLODNIA', 'Chłodnia');
INSERT INTO cdn.kontrahenci VALUES (1, '!NIEOKREŚLONY!');
INSERT INTO cdn.dokdefinicje VALUES (1, 'RW', 'Rozchód wewnętrzny'), (2, 'PW', 'Przychód wewnętrzny');
INSERT INTO cdn.towary (twr_twrid, twr_kod, twr_ean, twr_nazwa, twr_typ, twr_produkt, twr_nieaktywny, twr_jm) VALUES
  (1, 'Kura_Cala', '5900000000011', 'Kura cała', 1, 1, 0, 'szt'),
  (2, 'Kura_Zagrodowa', '5900000000028', 'Kura zagrodowa', 1, 1, 0, 'szt'),
  (3, 'Indyk_Caly', '5900000000035', 'Indyk cały', 1, 1, 0, 'szt'),
  (4, 'Kura_Wycofana', '', 'Kura wycofana', 1, 1, 1, 'szt'),
  (5, 'Kura_Rosolowa', '', 'Kura rosołowa (towar prosty)', 1, 0, 0, 'szt'),
  (6, 'Filet', '5900000000066', 'Filet z piersi', 1, 0, 0, 'kg'),
  (7, 'Udko', '5900000000073', 'Udko', 1, 0, 0, 'kg'),
  (8, 'Skrzydlo', '5900000000080', 'Skrzydło', 1, 0, 0, 'kg'),
  (9, 'Korpus', '5900000000097', 'Korpus', 1, 0, 0, 'kg'),
  (10, 'Rozbior', '', 'Usługa rozbioru', 0, 0, 0, 'szt');
-- Twr_TwCNumer 2 is the price list that the program reads; number 1 is another list.
INSERT INTO cdn.twrceny (twc_twrid, twc_twcnumer, twc_wartosc) VALUES
  (1, 2, 18.00), (2, 2, 25.00), (3, 2, 60.00), (4, 2, 10.00), (5, 2, 15.00),
  (6, 1, 21.00), (6, 2, 28.00), (7, 1, 9.00), (7, 2, 12.00), (8, 1, 7.00), (8, 2, 9.50),
  (9, 1, 3.00), (9, 2, 4.00), (10, 2, 1.50);
INSERT INTO cdn.prodreceptury VALUES
  (1, 1, 'KC-1', 'Rozbiór pełny', 1, 1, 'szt'),
  (2, 1, 'KC-2', 'Ćwiartki', 0, 1, 'szt'),
  (3, 2, 'KZ-1', 'Tuszka', 1, 1, 'szt'),
  (4, 2, 'KZ-2', 'Elementy', 0, 1, 'szt'),
  (5, 3, 'IC-1', 'Udźce i korpus', 1, 1, 'szt'),
  (6, 3, 'IC-2', 'Filet i korpus', 0, 1, 'szt');
-- PdS_ProdId: the raw material whose price the weighted option takes.
INSERT INTO cdn.prodskladniki VALUES
  (1, 1, 6, 2, 0.3, 'kg', 0.3, 1), (2, 1, 7, 2, 0.4, 'kg', 0.4, 1), (3, 1, 8, 2, 2, 'szt', 0.15, 1), (4, 1, 10, 1, 1, 'szt', 1, 1),
  (5, 2, 7, 2, 0.5, 'kg', 0.5, 1), (6, 2, 9, 2, 0.45, 'kg', 0.45, 1),
  (7, 3, 7, 2, 0.6, 'kg', 0.6, 2), (8, 3, 9, 2, 0.5, 'kg', 0.5, 2),
  (9, 4, 8, 2, 2, 'szt', 0.2, 2), (10, 4, 9, 2, 0.5, 'kg', 0.5, 2), (11, 4, 7, 2, 0.6, 'kg', 0.6, 2),
  (12, 5, 7, 2, 2, 'kg', 2, 3), (13, 5, 9, 2, 3, 'kg', 3, 3),
  (14, 6, 6, 2, 2.5, 'kg', 2.5, 3), (15, 6, 9, 2, 3, 'kg', 3, 3);
-- Filet in CHLODNIA: 10 kg in stock, 15 kg reserved by 2026-06-30, so 5 kg short from that day on.
INSERT INTO cdn.twrzasoby VALUES (6, 2, 10, '2026-01-02'), (7, 2, 100, '2026-01-02'), (8, 2, 50, '2026-01-02'), (9, 2, 80, '2026-01-02');
INSERT INTO cdn.rezerwacje VALUES (6, 2, 15, '2026-06-30'), (7, 2, 20, '2026-03-01');
