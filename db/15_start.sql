-- What the start and the shared helpers read: roles and the employee-to-role link, the
-- security objects with the rights of each role, the grid column titles, the messages of
-- Utils.MyMessage and the tooltip texts.
-- Procedure parameters carry the names the program sends (without @).

CREATE TABLE Rolle (
  RolleNr INT NOT NULL PRIMARY KEY,
  Bezeichnung VARCHAR(255), Aktiv TINYINT(1) DEFAULT 1
);

CREATE TABLE mitarbeiter_funktionsgruppe (
  Mitarbeiter_Funktionsgruppenr INT NOT NULL PRIMARY KEY,
  Mitarbeiternr INT, Funktionsgruppenr INT, Aktiv TINYINT(1) DEFAULT 1
);

-- The given SQL of clsKB.Get_CurrentRolle joins mitarbeiter_funktionsgruppe.Funktionsgruppenr
-- to Funktionsgrupperollenr, so that column holds the number of the group.
CREATE TABLE funktionsgruppe_rolle (
  Funktionsgrupperollenr INT NOT NULL, Rollenr INT NOT NULL, Aktiv TINYINT(1) DEFAULT 1,
  PRIMARY KEY (Funktionsgrupperollenr, Rollenr)
);

-- SecurityForm + SecurityObject name a control of a form (SecurityObjectItem an item of that
-- tool strip); SecurityObjectType 'DataObject' names a right that is not a control.
CREATE TABLE SecurityObject (
  SecurityObjectNr INT NOT NULL PRIMARY KEY,
  SecurityForm VARCHAR(255), SecurityObjectType VARCHAR(255), SecurityObject VARCHAR(255),
  SecurityObjectItem VARCHAR(255), SecurityObjectDescriotion VARCHAR(255), Level INT,
  Aktiv TINYINT(1) DEFAULT 1, Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT, Mandantnr INT
);

CREATE TABLE Rolle_SecurityObject (
  Rolle_securityobjectnr INT NOT NULL PRIMARY KEY,
  Rollenr INT, Securityobjectnr INT, Readonly TINYINT(1) DEFAULT 0, Invisible TINYINT(1) DEFAULT 0,
  Aktiv TINYINT(1) DEFAULT 1, Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT, Mandantnr INT
);

-- Per grid (Tabelle) and data column (Tabellenspalte): caption (Spalte), width, order, shown.
CREATE TABLE Spalten (
  Eintragnr INT NOT NULL PRIMARY KEY,
  Tabelle VARCHAR(255), Tabellenspalte VARCHAR(255), Spalte VARCHAR(255),
  Readonly TINYINT(1) DEFAULT 0, AlsHacken TINYINT(1) DEFAULT 0, Breite INT, Reihenfolge INT,
  Tiptext VARCHAR(255), Aktiv TINYINT(1) DEFAULT 1, Erstellt_am DATETIME, Mutiert_am DATETIME,
  Mutierer INT, Mandantnr INT, NumberFormat VARCHAR(255)
);

CREATE TABLE Meldung (
  Meldungnr INT NOT NULL PRIMARY KEY,
  Titel VARCHAR(255), Text VARCHAR(1024)
);

CREATE TABLE Tooltip (
  ToolTipNr INT NOT NULL PRIMARY KEY,
  Formularname VARCHAR(255), Controlname VARCHAR(255), ToolTip VARCHAR(1024),
  Aktiv TINYINT(1) DEFAULT 1, Erstellt_am DATETIME, Mutiert_am DATETIME, Mutierer INT
);

DELIMITER //

-- The rights of the employee's active roles, one row per security object; with several roles
-- a right any role grants wins (an object is read-only / hidden only if it is so for all).
CREATE PROCEDURE sp_get_security(IN Mitarbeiternr INT)
BEGIN
  SELECT so.SecurityObjectNr, so.SecurityForm, so.SecurityObjectType, so.SecurityObject,
         so.SecurityObjectItem, MIN(rs.Readonly) AS Readonly, MIN(rs.Invisible) AS Invisible
  FROM mitarbeiter_funktionsgruppe mf
    JOIN funktionsgruppe_rolle fr ON fr.Funktionsgrupperollenr = mf.Funktionsgruppenr AND fr.Aktiv = 1
    JOIN Rolle r ON r.RolleNr = fr.Rollenr AND r.Aktiv = 1
    JOIN Rolle_SecurityObject rs ON rs.Rollenr = r.RolleNr AND rs.Aktiv = 1
    JOIN SecurityObject so ON so.SecurityObjectNr = rs.Securityobjectnr AND so.Aktiv = 1
  WHERE mf.Mitarbeiternr = Mitarbeiternr AND mf.Aktiv = 1
  GROUP BY so.SecurityObjectNr, so.SecurityForm, so.SecurityObjectType, so.SecurityObject,
           so.SecurityObjectItem;
END //

CREATE PROCEDURE sp_get_spalten()
BEGIN
  SELECT * FROM Spalten ORDER BY Tabelle, Reihenfolge;
END //

CREATE PROCEDURE sp_get_meldungen()
BEGIN
  SELECT * FROM Meldung;
END //

CREATE PROCEDURE my_tooltip_get_data()
BEGIN
  SELECT * FROM Tooltip ORDER BY ToolTipNr;
END //

DELIMITER ;

-- Role 1 (all rights) is the role of the KB_Parameter row 'R:1@...' in db/20_kb.sql.
INSERT INTO Rolle VALUES (1, 'Administrator', 1), (2, 'Leser', 1), (3, 'Alte Rolle', 0);

INSERT INTO mitarbeiter_funktionsgruppe VALUES (1, 1, 1, 1), (2, 2, 2, 1), (3, 3, 2, 1);

INSERT INTO funktionsgruppe_rolle VALUES (1, 1, 1), (2, 2, 1);

INSERT INTO SecurityObject VALUES
  (1, NULL, 'DataObject', 'Show_Absender', NULL, 'Absender anzeigen', 0, 1, NOW(), NOW(), 1, 1),
  (2, 'frmDetail', 'ToolStripItem', 'ToolStrip1', 'TSBtnSave', 'Thema speichern', 0, 1, NOW(), NOW(), 1, 1),
  (3, 'frmDetail', 'ToolStripItem', 'ToolStrip1', 'TSBtnNew', 'Thema eröffnen', 0, 1, NOW(), NOW(), 1, 1),
  (4, 'frmDetail', 'ToolStripItem', 'ToolStrip1', 'TSBtnCopy', 'Thema kopieren', 0, 1, NOW(), NOW(), 1, 1),
  (5, 'frmDetail', 'ToolStripItem', 'ToolStrip1', 'TSBtnDelete', 'Thema löschen', 0, 1, NOW(), NOW(), 1, 1),
  (6, 'frmKernbotschaft', 'ToolStripItem', 'ToolStrip1', 'TSBtnSave', 'Kernbotschaft speichern', 0, 1, NOW(), NOW(), 1, 1),
  (7, 'frmKernbotschaft', 'ToolStripItem', 'ToolStrip1', 'TSBtnNew', 'Kernbotschaft erfassen', 0, 1, NOW(), NOW(), 1, 1),
  (8, 'frmKernbotschaft', 'ToolStripItem', 'ToolStrip1', 'TSBtnCopy', 'Kernbotschaft kopieren', 0, 1, NOW(), NOW(), 1, 1),
  (9, 'frmKernbotschaft', 'ToolStripItem', 'ToolStrip1', 'TSBtnDelete', 'Kernbotschaft löschen', 0, 1, NOW(), NOW(), 1, 1),
  (10, 'frmKB_Presentation', 'Control', 'PnlAdmin', NULL, 'Einstellungen', 0, 1, NOW(), NOW(), 1, 1),
  (11, 'frmDetail', 'Control', 'cbAktiv', NULL, 'Thema aktiv', 0, 1, NOW(), NOW(), 1, 1);

-- Role 1 may do everything; role 2 only reads and does not see the senders.
INSERT INTO Rolle_SecurityObject VALUES
  (1, 1, 1, 0, 0, 1, NOW(), NOW(), 1, 1),
  (2, 1, 2, 0, 0, 1, NOW(), NOW(), 1, 1),
  (3, 1, 6, 0, 0, 1, NOW(), NOW(), 1, 1),
  (4, 2, 1, 1, 0, 1, NOW(), NOW(), 1, 1),
  (5, 2, 2, 1, 0, 1, NOW(), NOW(), 1, 1),
  (6, 2, 3, 1, 0, 1, NOW(), NOW(), 1, 1),
  (7, 2, 4, 1, 0, 1, NOW(), NOW(), 1, 1),
  (8, 2, 5, 0, 1, 1, NOW(), NOW(), 1, 1),
  (9, 2, 6, 1, 0, 1, NOW(), NOW(), 1, 1),
  (10, 2, 7, 1, 0, 1, NOW(), NOW(), 1, 1),
  (11, 2, 8, 1, 0, 1, NOW(), NOW(), 1, 1),
  (12, 2, 9, 0, 1, 1, NOW(), NOW(), 1, 1),
  (13, 2, 10, 0, 1, 1, NOW(), NOW(), 1, 1),
  (14, 2, 11, 1, 0, 1, NOW(), NOW(), 1, 1);

-- The columns of sp_get_Themen, sp_get_journal and sp_get_pendenzuebersicht (db/30_themen.sql).
-- Themenuebersicht and Journal hide the columns without a row; Pendenzuebersicht hides its keys
-- by Aktiv 0.
INSERT INTO Spalten (Eintragnr, Tabelle, Tabellenspalte, Spalte, Breite, Reihenfolge, Aktiv) VALUES
  (1, 'Themenuebersicht', 'Titel', 'Titel', 220, 1, 1),
  (2, 'Themenuebersicht', 'Kategorie', 'Kategorie', 120, 2, 1),
  (3, 'Themenuebersicht', 'Beschreibung', 'Beschreibung', 260, 3, 1),
  (4, 'Themenuebersicht', 'Gueltig_ab', 'Gültig ab', 80, 4, 1),
  (5, 'Themenuebersicht', 'Gueltig_bis', 'Gültig bis', 80, 5, 1),
  (6, 'Themenuebersicht', 'Aktiv', 'Aktiv', 45, 6, 1),
  (7, 'Themenuebersicht', 'Mutiert_am', 'Mutiert am', 110, 7, 1),
  (8, 'Themenuebersicht', 'Suchbegriffe', 'Suchbegriffe', 150, 8, 0),
  (20, 'Journal', 'Datum', 'Datum', 120, 1, 1),
  (21, 'Journal', 'Eintrag', 'Eintrag', 400, 2, 1),
  (22, 'Journal', 'Mutierer', 'Mitarbeiter', 80, 3, 1),
  (40, 'Pendenzuebersicht', 'Termin', 'Termin', 80, 1, 1),
  (41, 'Pendenzuebersicht', 'Titel', 'Pendenz', 200, 2, 1),
  (42, 'Pendenzuebersicht', 'Status', 'Status', 100, 3, 1),
  (43, 'Pendenzuebersicht', 'Text', 'Beschreibung', 250, 4, 1),
  (44, 'Pendenzuebersicht', 'Erstellt_am', 'Erstellt am', 110, 5, 1),
  (45, 'Pendenzuebersicht', 'Mutiert_am', 'Mutiert am', 110, 6, 1),
  (46, 'Pendenzuebersicht', 'Mutierer', 'Mitarbeiter', 80, 7, 1),
  (47, 'Pendenzuebersicht', 'Pendenznr', 'Nr', 40, 8, 0),
  (48, 'Pendenzuebersicht', 'PendenzStatusNr', 'Statusnr', 40, 9, 0),
  (49, 'Pendenzuebersicht', 'Aktiv', 'Aktiv', 40, 10, 0);

INSERT INTO Meldung VALUES
  (3, 'Thema', 'Das Thema wurde geändert. Sollen die Änderungen gespeichert werden?'),
  (4, 'Thema löschen', 'Soll das Thema wirklich gelöscht werden?'),
  (5, 'Eintrag löschen', 'Soll der Eintrag wirklich gelöscht werden?'),
  (6, 'Kernbotschaft', 'Die Kernbotschaft wurde geändert. Sollen die Änderungen gespeichert werden?'),
  (290, 'Pendenz löschen', 'Soll die Pendenz wirklich gelöscht werden?');

INSERT INTO Tooltip VALUES
  (1, 'frm_KBParam', 'LBRolle', 'Rolle wählen, deren Parameter angezeigt werden', 1, NOW(), NOW(), 1),
  (2, 'frm_KBParam', 'BtnSpeichern', 'Die angekreuzten Parameter für die Rolle speichern', 1, NOW(), NOW(), 1),
  (3, 'frm_KBParam', 'clbAbsender', 'Absender, die die Rolle sieht', 0, NOW(), NOW(), 1),
  (4, 'Allgemein', 'ToolStrip1', 'Schliessen, Neu, Kopieren und Löschen', 1, NOW(), NOW(), 1),
  (5, 'frmKB_Presentation', 'txtsuche', 'Suchtext in den Kernbotschaften', 1, NOW(), NOW(), 1);
