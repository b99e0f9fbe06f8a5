-- The program's own topic controls: the persons linked to a topic (ThemaPerson.ThemaPerson), the
-- documents stored for a topic, a communication variant or a development entry
-- (ThemenDokumente.Dokumente) and the RTF text of a communication variant
-- (KommAuspraegung.Kommunikationsauspraegung). Themanr / Keyvalue hold the numbers of the rows in
-- 30_themen.sql (Thema, Kommunikationauspraegung, ThemaEntwicklung); no foreign keys.

CREATE TABLE ThemaPerson (
  Themanr INT NOT NULL, Mitarbeiternr INT NOT NULL,
  Erstellt_am DATETIME, Mutierer INT,
  PRIMARY KEY (Themanr, Mitarbeiternr)
);

-- Doktype: 1 topic, 2 communication variant, 3 development entry; Keyvalue is that row's number.
CREATE TABLE Dokument (
  Dokumentnr INT NOT NULL PRIMARY KEY,
  Keyvalue INT NOT NULL, Doktype INT NOT NULL,
  Dateiname VARCHAR(255), Dokument LONGBLOB,
  Erstellt_am DATETIME, Mutierer INT,
  KEY (Keyvalue, Doktype)
);

-- The bytes of the variant's RTF file.
CREATE TABLE Kommunikationauspraegung_Text (
  KommunikationAuspraegungnr INT NOT NULL PRIMARY KEY,
  Dokument LONGBLOB
);

DELIMITER //

-- First the persons linked to the topic, then the active employees that can still be added.
CREATE PROCEDURE sp_get_themaperson(IN Themanr INT)
BEGIN
  SELECT m.Mitarbeiternr, m.Name, m.Vorname, m.Tgnummer
    FROM ThemaPerson tp JOIN Mitarbeiter m ON m.Mitarbeiternr = tp.Mitarbeiternr
    WHERE tp.Themanr = Themanr ORDER BY m.Name, m.Vorname;
  SELECT m.Mitarbeiternr, m.Name, m.Vorname, m.Tgnummer FROM Mitarbeiter m
    WHERE m.Aktiv = 1 AND m.Mitarbeiternr NOT IN
      (SELECT tp.Mitarbeiternr FROM ThemaPerson tp WHERE tp.Themanr = Themanr)
    ORDER BY m.Name, m.Vorname;
END //

CREATE PROCEDURE sp_insert_themaperson(IN Themanr INT, IN Mitarbeiternr INT, IN Mutierer INT)
BEGIN
  INSERT INTO ThemaPerson (Themanr, Mitarbeiternr, Erstellt_am, Mutierer)
    VALUES (Themanr, Mitarbeiternr, NOW(), Mutierer);
END //

CREATE PROCEDURE sp_delete_themaperson(IN Themanr INT, IN Mitarbeiternr INT)
BEGIN
  DELETE FROM ThemaPerson WHERE ThemaPerson.Themanr = Themanr AND ThemaPerson.Mitarbeiternr = Mitarbeiternr;
END //

CREATE PROCEDURE sp_get_dokumente(IN Keyvalue INT, IN Doktype INT)
BEGIN
  SELECT d.Dokumentnr, d.Dateiname, d.Erstellt_am FROM Dokument d
    WHERE d.Keyvalue = Keyvalue AND d.Doktype = Doktype ORDER BY d.Dateiname;
END //

CREATE PROCEDURE sp_get_dokument(IN Dokumentnr INT)
BEGIN
  SELECT d.Dateiname, d.Dokument FROM Dokument d WHERE d.Dokumentnr = Dokumentnr;
END //

-- The new number comes from the key table ("Dokument").
CREATE PROCEDURE sp_insert_dokument(IN Keyvalue INT, IN Doktype INT, IN Dateiname VARCHAR(255), IN Dokument LONGBLOB, IN Mutierer INT)
BEGIN
  DECLARE nr INT;
  DECLARE err INT;
  CALL pr_Key_Tabelle_get_dbkey('Dokument', nr, err);
  INSERT INTO Dokument (Dokumentnr, Keyvalue, Doktype, Dateiname, Dokument, Erstellt_am, Mutierer)
    VALUES (nr, Keyvalue, Doktype, Dateiname, Dokument, NOW(), Mutierer);
END //

CREATE PROCEDURE sp_delete_dokument(IN Dokumentnr INT)
BEGIN
  DELETE FROM Dokument WHERE Dokument.Dokumentnr = Dokumentnr;
END //

CREATE PROCEDURE sp_get_auspraegung_text(IN KommunikationAuspraegungnr INT)
BEGIN
  SELECT t.Dokument FROM Kommunikationauspraegung_Text t
    WHERE t.KommunikationAuspraegungnr = KommunikationAuspraegungnr;
END //

CREATE PROCEDURE sp_update_auspraegung_text(IN KommunikationAuspraegungnr INT, IN Dokument LONGBLOB)
BEGIN
  INSERT INTO Kommunikationauspraegung_Text (KommunikationAuspraegungnr, Dokument)
    VALUES (KommunikationAuspraegungnr, Dokument)
    ON DUPLICATE KEY UPDATE Dokument = VALUES(Dokument);
END //

DELIMITER ;

INSERT INTO ThemaPerson VALUES (1, 2, NOW(), 1), (1, 3, NOW(), 1), (2, 2, NOW(), 1);

INSERT INTO Dokument VALUES
  (1, 1, 1, 'Sitzungsnotiz.txt', 'Notiz zur ersten Sitzung', NOW(), 1),
  (2, 1, 3, 'Entwurf.txt', 'Erster Entwurf', NOW(), 1);
INSERT INTO Key_Tabelle VALUES ('Dokument', 2);

INSERT INTO Kommunikationauspraegung_Text VALUES
  (1, '{\\rtf1\\ansi Kurzfassung: Der Schutz der Kundendaten bleibt gewahrt.\\par}'),
  (2, '{\\rtf1\\ansi Langfassung: Der Schutz der Kundendaten bleibt auch bei neuen Regeln gewahrt.\\par}');
