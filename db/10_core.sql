-- Core of the Themenmanagement database (MariaDB stand-in for the SQL Server database):
-- employees, the key table, the application row, the user log, KB parameters, committees and
-- the master-data procedure. Applied first; the other db/*.sql files add their areas.
-- Procedure parameters carry the names the program sends (without @): the stand-in matches
-- them by name. In MariaDB a parameter wins over an unqualified column of the same name, so
-- such columns are written with their table name.

CREATE TABLE Mitarbeiter (
  Mitarbeiternr INT NOT NULL PRIMARY KEY,
  Name VARCHAR(255), Vorname VARCHAR(255), Tgnummer VARCHAR(255),
  Aktiv TINYINT(1) DEFAULT 1, Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

CREATE TABLE Key_Tabelle (
  Tabelle VARCHAR(255) NOT NULL PRIMARY KEY,
  Keyvalue INT NOT NULL
);

CREATE TABLE Applikation (
  Applikationnr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(255), Tmp_filepath VARCHAR(255)
);

CREATE TABLE Userlog (
  Userlognr INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Username VARCHAR(255), Action VARCHAR(255), Details VARCHAR(1024), Datum DATETIME
);

CREATE TABLE KB_Parameter (
  KBParameternr INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Bezeichnung VARCHAR(255), Beschreibung VARCHAR(4096), Aktiv TINYINT(1) DEFAULT 1
);

CREATE TABLE Gremium (
  Gremiumnr INT NOT NULL PRIMARY KEY,
  Typ INT, Subtyp INT, Bezeichnung VARCHAR(255), Aktiv TINYINT(1) DEFAULT 1
);

DELIMITER //

CREATE PROCEDURE pr_Mitarbeiter_SelectOne(IN iMitarbeiternr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Mitarbeiter WHERE Mitarbeiternr = iMitarbeiternr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Mitarbeiter_SelectByTgnummer(IN sTgnummer VARCHAR(255))
BEGIN
  SELECT * FROM Mitarbeiter WHERE Tgnummer = sTgnummer AND Aktiv = 1;
END //

CREATE PROCEDURE pr_Applikation_SelectOne(IN iApplikationnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Applikation WHERE Applikationnr = iApplikationnr;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE pr_Key_Tabelle_get_dbkey(IN sTabelle VARCHAR(255), OUT iKey INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Key_Tabelle (Tabelle, Keyvalue) VALUES (sTabelle, 1)
    ON DUPLICATE KEY UPDATE Keyvalue = Keyvalue + 1;
  SELECT Keyvalue INTO iKey FROM Key_Tabelle WHERE Tabelle = sTabelle;
  SET iErrorCode = 0;
END //

CREATE PROCEDURE sp_insert_userlog(IN username VARCHAR(255), IN action VARCHAR(255), IN details VARCHAR(1024))
BEGIN
  INSERT INTO Userlog (Username, Action, Details, Datum) VALUES (username, action, details, NOW());
END //

-- All rows of the master table named in Tabelle, ordered by the column named in Orderby
-- (none when empty). Both names must be existing tables and columns of this database.
CREATE PROCEDURE sp_get_stammdaten(IN Mitarbeiternr INT, IN Tabelle VARCHAR(255), IN Orderby VARCHAR(255))
BEGIN
  DECLARE t VARCHAR(255);
  DECLARE o VARCHAR(255) DEFAULT NULL;
  SELECT TABLE_NAME INTO t FROM information_schema.TABLES
    WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = Tabelle;
  IF t IS NULL THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'sp_get_stammdaten: unknown table';
  END IF;
  IF Orderby <> '' THEN
    SELECT COLUMN_NAME INTO o FROM information_schema.COLUMNS
      WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = t AND COLUMN_NAME = Orderby;
  END IF;
  SET @sql = CONCAT('SELECT * FROM `', t, '`', IF(o IS NULL, '', CONCAT(' ORDER BY `', o, '`')));
  PREPARE stmt FROM @sql;
  EXECUTE stmt;
  DEALLOCATE PREPARE stmt;
END //

CREATE PROCEDURE sp_get_gremium(IN type INT, IN subtype INT)
BEGIN
  SELECT * FROM Gremium WHERE Typ = type AND Subtyp = subtype AND Aktiv = 1 ORDER BY Bezeichnung;
END //

DELIMITER ;

INSERT INTO Mitarbeiter VALUES
  (1, 'Administrator', 'System', 'root', 1, NOW(), NOW(), 1),
  (2, 'Muster', 'Anna', 'amuster', 1, NOW(), NOW(), 1),
  (3, 'Beispiel', 'Beat', 'bbeispiel', 1, NOW(), NOW(), 1);

INSERT INTO Applikation VALUES (1, 'Themenmanagement', '/tmp/Themenmanagement');

INSERT INTO KB_Parameter (KBParameternr, Bezeichnung, Beschreibung, Aktiv) VALUES
  (1, 'Report', 'Kernbotschaften.frx', 1),
  (2, 'Report ohne Absender', 'Kernbotschaften_ohne_Absender.frx', 1),
  (3, 'Hilfe', '', 1),
  (4, 'Layout', 'layout.xml', 1);

INSERT INTO Gremium VALUES
  (1, 1, 1, 'Verwaltungsrat', 1),
  (2, 1, 1, 'Geschäftsleitung', 1),
  (3, 1, 2, 'Prüfungsausschuss', 1),
  (4, 2, 1, 'Personalkommission', 1),
  (5, 1, 1, 'Aufgelöster Ausschuss', 0);
