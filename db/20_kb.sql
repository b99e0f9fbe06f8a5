-- Key messages (Kernbotschaften): articles, senders, stakeholder groups, topic groups, the
-- relations between them, the view the presentation screen reads, and seed data.
-- Procedure parameters carry the names the program sends (without @). Validity dates that come
-- as NULL are stored as 1900-01-01, the value the screens treat as "open".

CREATE TABLE KB_Artikel (
  Artikelnr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(255), Beschreibung VARCHAR(255), Suchbegriffe VARCHAR(255),
  Gueltig_ab DATETIME, Gueltig_bis DATETIME, Artikel VARCHAR(4096),
  Aktiv TINYINT(1) DEFAULT 1, Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT,
  Aktiv_Reaktiv TINYINT(1) DEFAULT 1, Schlagwort VARCHAR(255)
);

CREATE TABLE KB_Absender (
  Absendernr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(255), Beschreibung VARCHAR(255), Aktiv TINYINT(1) DEFAULT 1,
  Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

CREATE TABLE KB_Anspruchsgruppe (
  Anspruchgruppenr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(255), Beschreibung VARCHAR(255), Aktiv TINYINT(1) DEFAULT 1,
  Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

CREATE TABLE KB_Themengruppe (
  Themengruppenr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(255), Beschreibung VARCHAR(255), Aktiv TINYINT(1) DEFAULT 1,
  Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

-- Links of an article (typ 1 sender, 2 stakeholder group, 3 topic group); unlinking clears Aktiv.
CREATE TABLE KB_Artikel_Absender (
  Artikelnr INT NOT NULL, Absendernr INT NOT NULL, Aktiv TINYINT(1) DEFAULT 1,
  Mutiert_am DATETIME, Mutierer INT, PRIMARY KEY (Artikelnr, Absendernr)
);

CREATE TABLE KB_Artikel_Anspruchsgruppe (
  Artikelnr INT NOT NULL, Anspruchgruppenr INT NOT NULL, Aktiv TINYINT(1) DEFAULT 1,
  Mutiert_am DATETIME, Mutierer INT, PRIMARY KEY (Artikelnr, Anspruchgruppenr)
);

CREATE TABLE KB_Artikel_Themengruppe (
  Artikelnr INT NOT NULL, Themengruppenr INT NOT NULL, Aktiv TINYINT(1) DEFAULT 1,
  Mutiert_am DATETIME, Mutierer INT, PRIMARY KEY (Artikelnr, Themengruppenr)
);

-- One row per article and active sender / stakeholder group / topic group link; the column
-- order is the one the presentation grid hides by position.
CREATE VIEW V_KB_Artikel1 AS
SELECT ab.Absendernr, ab.Bezeichnung AS Absender,
       ag.Anspruchgruppenr, ag.Bezeichnung AS Anspruchsgruppe,
       tg.Themengruppenr, tg.Bezeichnung AS Themengruppe,
       a.Artikelnr, a.Artikel, a.Bezeichnung, a.Beschreibung, a.Suchbegriffe,
       a.Gueltig_ab AS Gueltig_Ab, a.Gueltig_bis AS Gueltig_Bis, a.Aktiv, a.Aktiv_Reaktiv
FROM KB_Artikel a
  JOIN KB_Artikel_Absender aab ON aab.Artikelnr = a.Artikelnr AND aab.Aktiv = 1
  JOIN KB_Absender ab ON ab.Absendernr = aab.Absendernr
  JOIN KB_Artikel_Anspruchsgruppe aag ON aag.Artikelnr = a.Artikelnr AND aag.Aktiv = 1
  JOIN KB_Anspruchsgruppe ag ON ag.Anspruchgruppenr = aag.Anspruchgruppenr
  JOIN KB_Artikel_Themengruppe atg ON atg.Artikelnr = a.Artikelnr AND atg.Aktiv = 1
  JOIN KB_Themengruppe tg ON tg.Themengruppenr = atg.Themengruppenr;

DELIMITER //

CREATE PROCEDURE pr_KB_Artikel_Insert(IN iArtikelnr INT, IN sBezeichnung VARCHAR(255), IN sBeschreibung VARCHAR(255),
  IN sSuchbegriffe VARCHAR(255), IN daGueltig_ab DATETIME, IN daGueltig_bis DATETIME, IN sArtikel VARCHAR(4096),
  IN bAktiv TINYINT(1), IN daErstellt_am DATETIME, IN daMutiert_am DATETIME, IN iMutierer INT,
  IN bAktiv_Reaktiv TINYINT(1), IN sSchlagwort VARCHAR(255), OUT iErrorCode INT)
BEGIN
  INSERT INTO KB_Artikel VALUES (iArtikelnr, sBezeichnung, sBeschreibung, sSuchbegriffe,
    IFNULL(daGueltig_ab, '1900-01-01'), IFNULL(daGueltig_bis, '1900-01-01'), sArtikel, bAktiv,
    daErstellt_am, daMutiert_am, iMutierer, bAktiv_Reaktiv, sSchlagwort);
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_KB_Artikel_Update(IN iArtikelnr INT, IN sBezeichnung VARCHAR(255), IN sBeschreibung VARCHAR(255),
  IN sSuchbegriffe VARCHAR(255), IN daGueltig_ab DATETIME, IN daGueltig_bis DATETIME, IN sArtikel VARCHAR(4096),
  IN bAktiv TINYINT(1), IN daErstellt_am DATETIME, IN daMutiert_am DATETIME, IN iMutierer INT,
  IN bAktiv_Reaktiv TINYINT(1), IN sSchlagwort VARCHAR(255), OUT iErrorCode INT)
BEGIN
  UPDATE KB_Artikel a SET a.Bezeichnung = sBezeichnung, a.Beschreibung = sBeschreibung,
    a.Suchbegriffe = sSuchbegriffe, a.Gueltig_ab = IFNULL(daGueltig_ab, '1900-01-01'),
    a.Gueltig_bis = IFNULL(daGueltig_bis, '1900-01-01'), a.Artikel = sArtikel, a.Aktiv = bAktiv,
    a.Erstellt_am = daErstellt_am, a.Mutiert_am = daMutiert_am, a.Mutierer = iMutierer,
    a.Aktiv_Reaktiv = bAktiv_Reaktiv, a.Schlagwort = sSchlagwort
  WHERE a.Artikelnr = iArtikelnr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_KB_Artikel_Delete(IN iArtikelnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM KB_Artikel_Absender WHERE Artikelnr = iArtikelnr;
  DELETE FROM KB_Artikel_Anspruchsgruppe WHERE Artikelnr = iArtikelnr;
  DELETE FROM KB_Artikel_Themengruppe WHERE Artikelnr = iArtikelnr;
  DELETE FROM KB_Artikel WHERE Artikelnr = iArtikelnr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_KB_Artikel_SelectOne(IN iArtikelnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM KB_Artikel WHERE Artikelnr = iArtikelnr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_KB_Artikel_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM KB_Artikel ORDER BY Artikelnr;
  SET iErrorCode = 0;
END //

-- Behind DB.clsKB.SelectAll: every row of the view.
CREATE PROCEDURE pr_KB_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM V_KB_Artikel1 ORDER BY Absender, Anspruchsgruppe, Themengruppe, Artikelnr;
  SET iErrorCode = 0;
END //

-- Active links of one article; Typ 1 senders, 2 stakeholder groups, 3 topic groups.
CREATE PROCEDURE sp_get_kb_artikel_beziehungen(IN Artikelnr INT, IN Typ INT)
BEGIN
  IF Typ = 1 THEN
    SELECT x.Absendernr, x.Bezeichnung FROM KB_Artikel_Absender r
      JOIN KB_Absender x ON x.Absendernr = r.Absendernr
      WHERE r.Artikelnr = Artikelnr AND r.Aktiv = 1 ORDER BY x.Bezeichnung;
  ELSEIF Typ = 2 THEN
    SELECT x.Anspruchgruppenr, x.Bezeichnung FROM KB_Artikel_Anspruchsgruppe r
      JOIN KB_Anspruchsgruppe x ON x.Anspruchgruppenr = r.Anspruchgruppenr
      WHERE r.Artikelnr = Artikelnr AND r.Aktiv = 1 ORDER BY x.Bezeichnung;
  ELSE
    SELECT x.Themengruppenr, x.Bezeichnung FROM KB_Artikel_Themengruppe r
      JOIN KB_Themengruppe x ON x.Themengruppenr = r.Themengruppenr
      WHERE r.Artikelnr = Artikelnr AND r.Aktiv = 1 ORDER BY x.Bezeichnung;
  END IF;
END //

-- Links (aktiv 1) or unlinks (aktiv 0) one sender / stakeholder group / topic group.
CREATE PROCEDURE sp_update_kb_beziehung(IN Artikelnr INT, IN Beziehungnr INT, IN aktiv INT, IN mutierer INT, IN typ INT)
BEGIN
  IF typ = 1 THEN
    INSERT INTO KB_Artikel_Absender VALUES (Artikelnr, Beziehungnr, aktiv, NOW(), mutierer)
      ON DUPLICATE KEY UPDATE Aktiv = aktiv, Mutiert_am = NOW(), Mutierer = mutierer;
  ELSEIF typ = 2 THEN
    INSERT INTO KB_Artikel_Anspruchsgruppe VALUES (Artikelnr, Beziehungnr, aktiv, NOW(), mutierer)
      ON DUPLICATE KEY UPDATE Aktiv = aktiv, Mutiert_am = NOW(), Mutierer = mutierer;
  ELSE
    INSERT INTO KB_Artikel_Themengruppe VALUES (Artikelnr, Beziehungnr, aktiv, NOW(), mutierer)
      ON DUPLICATE KEY UPDATE Aktiv = aktiv, Mutiert_am = NOW(), Mutierer = mutierer;
  END IF;
END //

DELIMITER ;

INSERT INTO KB_Absender VALUES
  (1, 'Bankrat', 'Bankrat', 1, NOW(), NOW(), 1),
  (2, 'Geschäftsleitung', 'Geschäftsleitung', 1, NOW(), NOW(), 1),
  (3, 'Kommunikation', 'Kommunikation', 1, NOW(), NOW(), 1),
  (4, 'Alte Direktion', 'Alte Direktion (aufgelöst)', 0, NOW(), NOW(), 1);

INSERT INTO KB_Anspruchsgruppe VALUES
  (1, 'Kunden', 'Kunden', 1, NOW(), NOW(), 1),
  (2, 'Mitarbeitende', 'Mitarbeitende', 1, NOW(), NOW(), 1),
  (3, 'Medien', 'Medien', 1, NOW(), NOW(), 1),
  (4, 'Politik', 'Politik', 0, NOW(), NOW(), 1);

INSERT INTO KB_Themengruppe VALUES
  (1, 'Strategie', 'Strategie', 1, NOW(), NOW(), 1),
  (2, 'Finanzen', 'Finanzen', 1, NOW(), NOW(), 1),
  (3, 'Produkte', 'Produkte', 1, NOW(), NOW(), 1),
  (4, 'Archiv', 'Archiv', 0, NOW(), NOW(), 1);

INSERT INTO KB_Artikel VALUES
  (1, 'Strategie 2030', 'Ausrichtung', 'Strategie Ziele', '2020-01-01', '1900-01-01',
   'Wir bleiben die Bank der Region und wachsen mit unseren Kunden.', 1, NOW(), NOW(), 1, 1, ''),
  (2, 'Jahresergebnis', 'Ergebnis des Vorjahres', 'Gewinn Ergebnis', '2020-01-01', '2099-12-31',
   'Das Jahresergebnis liegt über dem Vorjahr.', 1, NOW(), NOW(), 1, 0, ''),
  (3, 'Neues Sparkonto', 'Produktlancierung', 'Sparen Konto', '2021-01-01', '1900-01-01',
   'Das neue Sparkonto bietet einen Vorzugszins ab dem ersten Franken.', 1, NOW(), NOW(), 1, 1, ''),
  (4, 'Alte Gebühren', 'Nicht mehr gültig', 'Gebühren', '2015-01-01', '1900-01-01',
   'Die Kontoführungsgebühren bleiben unverändert.', 0, NOW(), NOW(), 1, 1, ''),
  (5, 'Abgelaufene Aktion', 'Aktion 2020', 'Aktion', '2020-01-01', '2020-12-31',
   'Die Frühlingsaktion läuft bis Ende Jahr.', 1, NOW(), NOW(), 1, 1, ''),
  (6, 'Künftige Filiale', 'Eröffnung', 'Filiale', '2099-01-01', '1900-01-01',
   'Die neue Filiale öffnet im Frühling.', 1, NOW(), NOW(), 1, 1, ''),
  (7, 'Lohnrunde', 'Löhne', 'Lohn', '2020-01-01', '1900-01-01',
   'Die Löhne steigen im Rahmen der Teuerung.', 1, NOW(), NOW(), 1, 0, ''),
  (8, 'Jugendzins', 'Jugendkonto', 'Zins Jugend', '2020-01-01', '1900-01-01',
   'Jugendkonto ''Start'': 1.5% Zins bis 25 Jahre.', 1, NOW(), NOW(), 1, 1, '');

INSERT INTO KB_Artikel_Absender (Artikelnr, Absendernr, Aktiv, Mutiert_am, Mutierer) VALUES
  (1, 1, 1, NOW(), 1), (1, 2, 1, NOW(), 1), (2, 2, 1, NOW(), 1), (3, 3, 1, NOW(), 1),
  (4, 2, 1, NOW(), 1), (5, 3, 1, NOW(), 1), (6, 1, 1, NOW(), 1), (7, 1, 1, NOW(), 1),
  (7, 2, 1, NOW(), 1), (8, 3, 1, NOW(), 1), (8, 2, 0, NOW(), 1);

INSERT INTO KB_Artikel_Anspruchsgruppe (Artikelnr, Anspruchgruppenr, Aktiv, Mutiert_am, Mutierer) VALUES
  (1, 1, 1, NOW(), 1), (1, 2, 1, NOW(), 1), (2, 1, 1, NOW(), 1), (2, 3, 1, NOW(), 1),
  (3, 1, 1, NOW(), 1), (4, 1, 1, NOW(), 1), (5, 1, 1, NOW(), 1), (6, 3, 1, NOW(), 1),
  (7, 2, 1, NOW(), 1), (8, 1, 1, NOW(), 1);

INSERT INTO KB_Artikel_Themengruppe (Artikelnr, Themengruppenr, Aktiv, Mutiert_am, Mutierer) VALUES
  (1, 1, 1, NOW(), 1), (2, 2, 1, NOW(), 1), (3, 3, 1, NOW(), 1), (4, 2, 1, NOW(), 1),
  (5, 3, 1, NOW(), 1), (6, 1, 1, NOW(), 1), (7, 2, 1, NOW(), 1), (8, 3, 1, NOW(), 1);

-- The next article number handed out by the key table is 9.
INSERT INTO Key_Tabelle VALUES ('KB_Artikel', 8);

-- Parameters of role 1 (employee root's role): senders 1 and 2, customers, strategy and finance.
INSERT INTO KB_Parameter (KBParameternr, Bezeichnung, Beschreibung, Aktiv) VALUES
  (5, 'Rollen_Paraemter', 'R:1@A:1;2@B:1@C:1;2', 1);
