-- One task (Pendenz, db/30_themen.sql) as frmPendenz shows and saves it.
-- Procedure parameters carry the names the program sends (without @).

DELIMITER //

CREATE PROCEDURE sp_get_pendenz(IN Pendenznr INT)
BEGIN
  SELECT * FROM Pendenz p WHERE p.Pendenznr = Pendenznr;
END //

CREATE PROCEDURE sp_update_pendenz(IN Pendenznr INT, IN Titel VARCHAR(255), IN Text VARCHAR(4096),
  IN Termin DATETIME, IN Pendenzstatusnr INT, IN Aktiv TINYINT(1), IN Mutierer INT)
BEGIN
  UPDATE Pendenz p SET p.Titel = Titel, p.Text = Text, p.Termin = Termin,
    p.PendenzStatusNr = Pendenzstatusnr, p.Aktiv = Aktiv, p.Mutiert_am = NOW(), p.Mutierer = Mutierer
  WHERE p.Pendenznr = Pendenznr;
END //

DELIMITER ;
