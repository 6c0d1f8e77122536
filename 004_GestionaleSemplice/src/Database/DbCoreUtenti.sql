-- Core users database (DbCoreUtenti): the databases to choose from, the users, the schema version.
-- Run by License.Script.ValidaDatabase inside the already-created, selected database.

CREATE TABLE Bas_DataBase (
  IdDataBase SMALLINT NOT NULL AUTO_INCREMENT,
  AliasDataBase varchar(100) NOT NULL,
  NomeDataBase varchar(100) NOT NULL,
  DbConnection varchar(250) NOT NULL,
  PRIMARY KEY (IdDataBase)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE Dat_Utenti (
  IdUtente SMALLINT NOT NULL AUTO_INCREMENT,
  Utente varchar(50) NOT NULL,
  Password varchar(50) NOT NULL,
  FlgAttivo TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (IdUtente)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE project (
  Versione TINYINT UNSIGNED NOT NULL,
  PRIMARY KEY (Versione)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- First access: ADMIN / ADMIN (FrmLogin; BLLDatUtenti.ValidateUser compares the plain password).
INSERT INTO Dat_Utenti (Utente, Password, FlgAttivo) VALUES ('ADMIN', 'ADMIN', 1);

INSERT INTO Bas_DataBase (AliasDataBase, NomeDataBase, DbConnection) VALUES
('GestionaleSemplice', 'GestionaleSemplice', 'server=127.0.0.1;port=3306;user id=gs;password=gs;database=GestionaleSemplice;CharSet=utf8mb4;CheckParameters=false;SslMode=None');
