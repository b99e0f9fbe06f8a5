-- Topics (Themen): the category tree, the topics with their secondary categories, development
-- entries with their documents, free texts for the search, communication entries with their
-- variants, tasks with their states, the journal and the issue master tables.
-- Procedure parameters carry the names the program sends (without @); columns whose names a
-- parameter also has are written with their table name or alias.

-- Category tree: Parentid 0 marks a top category; sp_get_Kategorien adds the root row 0.
CREATE TABLE Kategorie (
  Kategorienr INT NOT NULL PRIMARY KEY,
  Parentid INT NOT NULL DEFAULT 0,
  Bezeichnung VARCHAR(255), ImageIndex INT NOT NULL DEFAULT 0
);

-- Gueltig_ab/Gueltig_bis 01.01.1900 mark an unset date (the screens show it blank).
CREATE TABLE Thema (
  ThemanNr INT NOT NULL PRIMARY KEY,
  Titel VARCHAR(255), KategorieNr INT, Beschreibung VARCHAR(4096), Suchbegriffe VARCHAR(255),
  Gueltig_ab DATETIME, Gueltig_bis DATETIME, Aktiv TINYINT(1),
  Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT,
  Issue TINYINT(1), Issue_Relevant_QUAVAREL INT, Issue_Relevant_Veraenderung INT,
  Issue_Bemerkung VARCHAR(4096)
);

CREATE TABLE Nebenkategorie (
  Themanr INT NOT NULL, Kategorienr INT NOT NULL, Aktiv TINYINT(1),
  Mutiert_am DATETIME, Mutierer INT,
  PRIMARY KEY (Themanr, Kategorienr)
);

-- The document must stay column index 3 (DB.ThemaEntwicklung.Get_Dokument/Save_Dokument).
CREATE TABLE ThemaEntwicklung (
  ThemaEntwicklungNr INT NOT NULL PRIMARY KEY,
  ThemaNr INT, Bezeichnung VARCHAR(255), Dokument LONGBLOB, RTFText TEXT, Aktiv TINYINT(1),
  Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

-- Plain text of a development entry (Typ 1) or a communication variant (Typ 2), for the search.
CREATE TABLE Freitext (
  Keyvalue INT NOT NULL, Typ INT NOT NULL, Themanr INT, Freitext TEXT,
  PRIMARY KEY (Keyvalue, Typ)
);

CREATE TABLE Kommunikation (
  KommunikationNr INT NOT NULL PRIMARY KEY,
  ThemaNr INT, Bezeichnung VARCHAR(255), Aktiv TINYINT(1),
  Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

CREATE TABLE Kommunikationauspraegung (
  KommunikationAuspraegungNr INT NOT NULL PRIMARY KEY,
  KommunikationNr INT, Bezeichnung VARCHAR(255), Beschreibung VARCHAR(4096), Aktiv TINYINT(1),
  Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

-- States below 3 are open: an open task past its Termin is shown red.
CREATE TABLE Pendenzstatus (
  Pendenzstatusnr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(255), Aktiv TINYINT(1) DEFAULT 1
);

CREATE TABLE Pendenz (
  Pendenznr INT NOT NULL PRIMARY KEY,
  Themanr INT, Titel VARCHAR(255), Text VARCHAR(4096), Termin DATETIME, PendenzStatusNr INT,
  Aktiv TINYINT(1), Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

CREATE TABLE Journal (
  Journalnr INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Themanr INT, Datum DATETIME, Eintrag VARCHAR(4096), Mutierer INT
);

CREATE TABLE IssueRelevanzQUAVAREL (Keyvalue INT NOT NULL PRIMARY KEY, Bezeichnung VARCHAR(255));
CREATE TABLE IssueRelevanzQUAVARELVeraenderung (Keyvalue INT NOT NULL PRIMARY KEY, Bezeichnung VARCHAR(255));

DELIMITER //

CREATE PROCEDURE pr_Thema_Insert(IN iThemanNr INT, IN sTitel VARCHAR(255), IN iKategorieNr INT,
  IN sBeschreibung VARCHAR(4096), IN sSuchbegriffe VARCHAR(255), IN daGueltig_ab DATETIME,
  IN daGueltig_bis DATETIME, IN bAktiv TINYINT(1), IN daErstellt_am DATETIME,
  IN daMutiert_am DATETIME, IN iMutierer INT, IN bIssue TINYINT(1),
  IN iIssue_Relevant_QUAVAREL INT, IN iIssue_Relevant_Veraenderung INT,
  IN sIssue_Bemerkung VARCHAR(4096), OUT iErrorCode INT)
BEGIN
  INSERT INTO Thema VALUES (iThemanNr, sTitel, iKategorieNr, sBeschreibung, sSuchbegriffe,
    COALESCE(daGueltig_ab, '1900-01-01'), COALESCE(daGueltig_bis, '1900-01-01'), bAktiv,
    daErstellt_am, daMutiert_am, iMutierer, bIssue, iIssue_Relevant_QUAVAREL,
    iIssue_Relevant_Veraenderung, sIssue_Bemerkung);
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Thema_Update(IN iThemanNr INT, IN sTitel VARCHAR(255), IN iKategorieNr INT,
  IN sBeschreibung VARCHAR(4096), IN sSuchbegriffe VARCHAR(255), IN daGueltig_ab DATETIME,
  IN daGueltig_bis DATETIME, IN bAktiv TINYINT(1), IN daErstellt_am DATETIME,
  IN daMutiert_am DATETIME, IN iMutierer INT, IN bIssue TINYINT(1),
  IN iIssue_Relevant_QUAVAREL INT, IN iIssue_Relevant_Veraenderung INT,
  IN sIssue_Bemerkung VARCHAR(4096), OUT iErrorCode INT)
BEGIN
  UPDATE Thema SET Titel = sTitel, KategorieNr = iKategorieNr, Beschreibung = sBeschreibung,
    Suchbegriffe = sSuchbegriffe, Gueltig_ab = COALESCE(daGueltig_ab, '1900-01-01'),
    Gueltig_bis = COALESCE(daGueltig_bis, '1900-01-01'), Aktiv = bAktiv,
    Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Issue = bIssue,
    Issue_Relevant_QUAVAREL = iIssue_Relevant_QUAVAREL,
    Issue_Relevant_Veraenderung = iIssue_Relevant_Veraenderung, Issue_Bemerkung = sIssue_Bemerkung
  WHERE ThemanNr = iThemanNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Thema_Delete(IN iThemanNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Thema WHERE ThemanNr = iThemanNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Thema_SelectOne(IN iThemanNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Thema WHERE ThemanNr = iThemanNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Thema_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Thema ORDER BY Titel;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_ThemaEntwicklung_Insert(IN iThemaEntwicklungNr INT, IN iThemaNr INT,
  IN sBezeichnung VARCHAR(255), IN blobDokument LONGBLOB, IN sRTFText TEXT, IN bAktiv TINYINT(1),
  IN daErstellt_am DATETIME, IN daMutiert_am DATETIME, IN iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO ThemaEntwicklung VALUES (iThemaEntwicklungNr, iThemaNr, sBezeichnung, blobDokument,
    sRTFText, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_ThemaEntwicklung_Update(IN iThemaEntwicklungNr INT, IN iThemaNr INT,
  IN sBezeichnung VARCHAR(255), IN blobDokument LONGBLOB, IN sRTFText TEXT, IN bAktiv TINYINT(1),
  IN daErstellt_am DATETIME, IN daMutiert_am DATETIME, IN iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE ThemaEntwicklung SET ThemaNr = iThemaNr, Bezeichnung = sBezeichnung,
    Dokument = blobDokument, RTFText = sRTFText, Aktiv = bAktiv, Erstellt_am = daErstellt_am,
    Mutiert_am = daMutiert_am, Mutierer = iMutierer
  WHERE ThemaEntwicklungNr = iThemaEntwicklungNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_ThemaEntwicklung_Delete(IN iThemaEntwicklungNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM ThemaEntwicklung WHERE ThemaEntwicklungNr = iThemaEntwicklungNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_ThemaEntwicklung_SelectOne(IN iThemaEntwicklungNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM ThemaEntwicklung WHERE ThemaEntwicklungNr = iThemaEntwicklungNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikation_Insert(IN iKommunikationNr INT, IN iThemaNr INT,
  IN sBezeichnung VARCHAR(255), IN bAktiv TINYINT(1), IN daErstellt_am DATETIME,
  IN daMutiert_am DATETIME, IN iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Kommunikation VALUES (iKommunikationNr, iThemaNr, sBezeichnung, bAktiv,
    daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikation_Update(IN iKommunikationNr INT, IN iThemaNr INT,
  IN sBezeichnung VARCHAR(255), IN bAktiv TINYINT(1), IN daErstellt_am DATETIME,
  IN daMutiert_am DATETIME, IN iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Kommunikation SET ThemaNr = iThemaNr, Bezeichnung = sBezeichnung, Aktiv = bAktiv,
    Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
  WHERE KommunikationNr = iKommunikationNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikation_Delete(IN iKommunikationNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Kommunikation WHERE KommunikationNr = iKommunikationNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikation_SelectOne(IN iKommunikationNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Kommunikation WHERE KommunikationNr = iKommunikationNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikationauspraegung_Insert(IN iKommunikationAuspraegungNr INT,
  IN iKommunikationNr INT, IN sBezeichnung VARCHAR(255), IN sBeschreibung VARCHAR(4096),
  IN bAktiv TINYINT(1), IN daErstellt_am DATETIME, IN daMutiert_am DATETIME, IN iMutierer INT,
  OUT iErrorCode INT)
BEGIN
  INSERT INTO Kommunikationauspraegung VALUES (iKommunikationAuspraegungNr, iKommunikationNr,
    sBezeichnung, sBeschreibung, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikationauspraegung_Update(IN iKommunikationAuspraegungNr INT,
  IN iKommunikationNr INT, IN sBezeichnung VARCHAR(255), IN sBeschreibung VARCHAR(4096),
  IN bAktiv TINYINT(1), IN daErstellt_am DATETIME, IN daMutiert_am DATETIME, IN iMutierer INT,
  OUT iErrorCode INT)
BEGIN
  UPDATE Kommunikationauspraegung SET KommunikationNr = iKommunikationNr,
    Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, Aktiv = bAktiv,
    Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
  WHERE KommunikationAuspraegungNr = iKommunikationAuspraegungNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikationauspraegung_Delete(IN iKommunikationAuspraegungNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Kommunikationauspraegung WHERE KommunikationAuspraegungNr = iKommunikationAuspraegungNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Kommunikationauspraegung_SelectOne(IN iKommunikationAuspraegungNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Kommunikationauspraegung WHERE KommunikationAuspraegungNr = iKommunikationAuspraegungNr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Pendenzstatus_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Pendenzstatus ORDER BY Pendenzstatusnr;
  SET iErrorCode = 0;
END //

-- The tree under a root row 0 that is never shown: its Parentid is NULL, and the top
-- categories (Parentid 0) hang from it, so every Parentid has its parent row in the result.
CREATE PROCEDURE sp_get_Kategorien()
BEGIN
  SELECT 0 AS id, NULL AS Parentid, 'Kategorien' AS Bezeichnung, 0 AS ImageIndex
  UNION ALL
  SELECT Kategorienr, Parentid, Bezeichnung, ImageIndex FROM Kategorie ORDER BY Bezeichnung;
END //

-- The topics of one category with the category's name.
CREATE PROCEDURE sp_get_Themen(IN Kategorienr INT)
BEGIN
  SELECT t.*, k.Bezeichnung AS Kategorie FROM Thema t
    LEFT JOIN Kategorie k ON k.Kategorienr = t.KategorieNr
  WHERE t.KategorieNr = Kategorienr ORDER BY t.Titel;
END //

CREATE PROCEDURE sp_get_nebenkategorie(IN themanr INT)
BEGIN
  SELECT k.Kategorienr, k.Bezeichnung FROM Nebenkategorie n
    JOIN Kategorie k ON k.Kategorienr = n.Kategorienr
  WHERE n.Themanr = themanr AND n.Aktiv = 1 ORDER BY k.Bezeichnung;
END //

-- Adds the secondary category or sets its Aktiv (1/0) when the topic has it already.
CREATE PROCEDURE sp_update_nebenkategorie(IN kategorienr INT, IN themanr INT, IN aktiv INT, IN mutierer INT)
BEGIN
  INSERT INTO Nebenkategorie (Themanr, Kategorienr, Aktiv, Mutiert_am, Mutierer)
    VALUES (themanr, kategorienr, aktiv, NOW(), mutierer)
    ON DUPLICATE KEY UPDATE Aktiv = VALUES(Aktiv), Mutiert_am = NOW(), Mutierer = VALUES(Mutierer);
END //

-- The active development entries of a topic, one row per entry with the changer's name.
-- Order 1: last changed first; otherwise (2, or none for the tree) in the order of creation.
CREATE PROCEDURE sp_get_entwicklungseintraege(IN themanr INT, IN `Order` INT)
BEGIN
  SELECT e.ThemaEntwicklungNr, e.Bezeichnung, e.Mutiert_am,
    COALESCE(CONCAT(m.Name, ' ', m.Vorname), CONCAT('{', e.Mutierer, '}')) AS Mutierer,
    e.Erstellt_am
  FROM ThemaEntwicklung e LEFT JOIN Mitarbeiter m ON m.Mitarbeiternr = e.Mutierer
  WHERE e.ThemaNr = themanr AND e.Aktiv = 1
  ORDER BY CASE WHEN `Order` = 1 THEN e.Mutiert_am END DESC, e.Erstellt_am, e.ThemaEntwicklungNr;
END //

-- Stores the plain text of entry Keyvalue of kind TYPE, replacing the one saved before.
CREATE PROCEDURE sp_update_freitext(IN Keyvalue INT, IN text VARCHAR(4096), IN TYPE INT, IN Themanr INT)
BEGIN
  INSERT INTO Freitext (Keyvalue, Typ, Themanr, Freitext) VALUES (Keyvalue, TYPE, Themanr, text)
    ON DUPLICATE KEY UPDATE Themanr = VALUES(Themanr), Freitext = VALUES(Freitext);
END //

-- Topics with a free text that contains text (case-insensitive), each once.
CREATE PROCEDURE sp_freitext_suche(IN text VARCHAR(4096))
BEGIN
  SELECT DISTINCT t.ThemanNr AS Themannr, t.KategorieNr AS Kategorienr, t.Titel
  FROM Freitext f JOIN Thema t ON t.ThemanNr = f.Themanr
  WHERE f.Freitext LIKE CONCAT('%', text, '%') ORDER BY t.Titel;
END //

CREATE PROCEDURE sp_get_journal(IN themanr INT)
BEGIN
  SELECT * FROM Journal j WHERE j.Themanr = themanr ORDER BY j.Datum DESC, j.Journalnr DESC;
END //

CREATE PROCEDURE sp_get_Kommunikationseintraege(IN themanr INT)
BEGIN
  SELECT * FROM Kommunikation k WHERE k.ThemaNr = themanr AND k.Aktiv = 1
  ORDER BY k.Erstellt_am, k.KommunikationNr;
END //

CREATE PROCEDURE sp_get_Kommunikationauspraegung(IN Kommunikationnr INT)
BEGIN
  SELECT * FROM Kommunikationauspraegung a WHERE a.KommunikationNr = Kommunikationnr AND a.Aktiv = 1
  ORDER BY a.Erstellt_am, a.KommunikationAuspraegungNr;
END //

-- A new task: active, first state, due today.
CREATE PROCEDURE sp_insert_pendenz(IN Pendenznr INT, IN Themanr INT, IN Mutierer INT)
BEGIN
  INSERT INTO Pendenz VALUES (Pendenznr, Themanr, 'Neue Pendenz', '', CURDATE(),
    (SELECT MIN(s.Pendenzstatusnr) FROM Pendenzstatus s WHERE s.Aktiv = 1), 1, NOW(), NOW(), Mutierer);
END //

CREATE PROCEDURE sp_delete_pendenz(IN Pendenznr INT, IN Mutierer INT)
BEGIN
  UPDATE Pendenz p SET p.Aktiv = 0, p.Mutiert_am = NOW(), p.Mutierer = Mutierer
  WHERE p.Pendenznr = Pendenznr;
END //

-- The tasks of a topic in one state (-1: every state), inactive ones included.
CREATE PROCEDURE sp_get_pendenzuebersicht(IN Pendenzstatusnr INT, IN Themanr INT)
BEGIN
  SELECT p.Pendenznr, p.Titel, p.Text, p.Termin, s.Bezeichnung AS Status, p.PendenzStatusNr,
    p.Aktiv, p.Erstellt_am, p.Mutiert_am, p.Mutierer
  FROM Pendenz p LEFT JOIN Pendenzstatus s ON s.Pendenzstatusnr = p.PendenzStatusNr
  WHERE p.Themanr = Themanr AND (Pendenzstatusnr = -1 OR p.PendenzStatusNr = Pendenzstatusnr)
  ORDER BY p.Termin, p.Pendenznr;
END //

DELIMITER ;

INSERT INTO Kategorie VALUES
  (1, 0, 'Politik', 0),
  (2, 0, 'Wirtschaft', 0),
  (3, 0, 'Gesellschaft', 0),
  (4, 2, 'Finanzplatz', 1),
  (5, 4, 'Regulierung', 1),
  (6, 1, 'Energie', 1);

INSERT INTO Thema VALUES
  (1, 'Bankkundengeheimnis', 4, 'Schutz der Kundendaten', 'Datenschutz, Bank', '2020-01-01', '1900-01-01', 1,
   '2020-01-01', '2024-03-01', 1, 1, 1, 2, 'Wird laufend beobachtet'),
  (2, 'Energiestrategie', 6, 'Versorgung und Preise', 'Strom, Gas', '2021-06-01', '2030-12-31', 1,
   '2021-06-01', '2024-02-01', 2, 0, NULL, NULL, NULL),
  (3, 'Negativzinsen', 2, 'Folgen der Geldpolitik', 'Zins, SNB', '1900-01-01', '1900-01-01', 1,
   '2019-05-01', '2023-11-15', 1, 1, 2, 1, ''),
  (4, 'Eigenmittelvorschriften', 5, 'Neue Kapitalregeln', 'Basel, Kapital', '2022-01-01', '1900-01-01', 1,
   '2022-01-01', '2024-01-10', 3, 0, NULL, NULL, NULL),
  (5, 'Digitalisierung', 3, 'Digitale Dienste im Alltag', 'Online, App', '1900-01-01', '1900-01-01', 1,
   '2023-02-01', '2023-02-01', 1, 0, NULL, NULL, NULL),
  (6, 'Alte Vorlage', 3, 'Nicht mehr verfolgt', 'Archiv', '1900-01-01', '2020-12-31', 0,
   '2018-01-01', '2021-01-05', 2, 0, NULL, NULL, NULL);

INSERT INTO Nebenkategorie VALUES
  (1, 5, 1, '2024-03-01', 1),
  (4, 4, 1, '2024-01-10', 3),
  (2, 2, 0, '2023-01-01', 2);

INSERT INTO ThemaEntwicklung VALUES
  (1, 1, 'Ausgangslage', CONCAT('{\\rtf1\\ansi Ausgangslage des Themas.\\par}', CHAR(0)), NULL, 1,
   '2020-01-01', '2020-01-01', 1),
  (2, 1, 'Vernehmlassung', CONCAT('{\\rtf1\\ansi Stand der Vernehmlassung.\\par}', CHAR(0)), NULL, 1,
   '2022-05-01', '2024-03-01', 2),
  (3, 2, 'Lagebeurteilung', CONCAT('{\\rtf1\\ansi Lage im Winter.\\par}', CHAR(0)), NULL, 1,
   '2023-10-01', '2023-10-01', 1),
  (4, 1, 'Verworfener Entwurf', CONCAT('{\\rtf1\\ansi Entwurf.\\par}', CHAR(0)), NULL, 0,
   '2021-01-01', '2021-02-01', 1);

INSERT INTO Freitext VALUES
  (1, 1, 1, 'Ausgangslage des Themas.'),
  (2, 1, 1, 'Stand der Vernehmlassung.'),
  (3, 1, 2, 'Lage im Winter.');

INSERT INTO Kommunikation VALUES
  (1, 1, 'Medienmitteilung', 1, '2023-01-01', '2023-01-01', 1),
  (2, 1, 'Interne Information', 1, '2023-02-01', '2023-02-01', 2),
  (3, 2, 'Fragen und Antworten', 1, '2023-03-01', '2023-03-01', 1);

INSERT INTO Kommunikationauspraegung VALUES
  (1, 1, 'Kurzfassung', '', 1, '2023-01-01', '2023-01-01', 1),
  (2, 1, 'Langfassung', '', 1, '2023-01-02', '2023-01-02', 1),
  (3, 2, 'Ausprägung', '', 1, '2023-02-01', '2023-02-01', 2),
  (4, 3, 'Ausprägung', '', 1, '2023-03-01', '2023-03-01', 1);

INSERT INTO Pendenzstatus VALUES
  (1, 'Offen', 1),
  (2, 'In Bearbeitung', 1),
  (3, 'Erledigt', 1),
  (4, 'Zurückgestellt', 0);

INSERT INTO Pendenz VALUES
  (1, 1, 'Stellungnahme verfassen', 'Entwurf an die Geschäftsleitung', '2024-01-31', 1, 1, '2024-01-02', '2024-01-02', 1),
  (2, 1, 'Faktenblatt prüfen', '', '2030-06-30', 2, 1, '2024-02-01', '2024-02-15', 2),
  (3, 1, 'Medienanfrage beantworten', '', '2023-11-30', 3, 1, '2023-11-01', '2023-11-29', 1),
  (4, 2, 'Zahlen aktualisieren', '', '2030-03-31', 1, 1, '2024-01-15', '2024-01-15', 3);

INSERT INTO Journal (Themanr, Datum, Eintrag, Mutierer) VALUES
  (1, '2020-01-01 09:00:00', 'Thema eröffnet', 1),
  (1, '2024-03-01 14:30:00', 'Issue-Relevanz festgelegt', 1),
  (2, '2021-06-01 10:00:00', 'Thema eröffnet', 2);

INSERT INTO IssueRelevanzQUAVAREL VALUES (1, 'hoch'), (2, 'mittel'), (3, 'tief');
INSERT INTO IssueRelevanzQUAVARELVeraenderung VALUES (1, 'zunehmend'), (2, 'gleichbleibend'), (3, 'abnehmend');

-- The seeded rows hold numbers below 100; new rows get theirs from here on.
INSERT INTO Key_Tabelle VALUES
  ('Thema', 100), ('ThemaEntwicklung', 100), ('Kommunikation', 100),
  ('Kommunikationauspraegung', 100), ('Pendenz', 100);
