-- Stand-in for the ProdIS-Plant database (it belongs to another program and can't be had here).
-- It is NOT that program's schema: it creates only the tables and columns that BeTa7 reads and
-- writes in ProdIS mode (Einstellungen > Datenbanksystem > ProdIS), found in the code's own SQL
-- and row reads:
--   - lists of the entry windows (005 mdlDBAbfragen, the tree control 008): Staff, OCultures,
--     ICultures joined with OCultures, Jobs, Resources, units; key column PK, text column Name;
--   - barcode entry (005 mdlBarcode) reads the same rows under BeTa7 column names (Barcode,
--     Gliederungspunkt, UeberID, PersonalID/Vorname, KulturID/Kulturname, StdTaetigkeitID/
--     Taetigkeiten, MaterialID/MaterialName/UnitKuerzel); the ID and name columns here are
--     generated from PK and Name, so both ways give the same keys and texts;
--   - each entry is written into Work (005 frmBeTaKontrolleEingabe);
--   - system and beta7 (settings and category names) are still read and written in that mode.
-- Load it into an empty database, e.g.:
--   mariadb -h127.0.0.1 -ubeta7 -pbeta7 -e "CREATE DATABASE prodis_0_0057"
--   mariadb -h127.0.0.1 -ubeta7 -pbeta7 prodis_0_0057 < stubs/prodis/prodis.sql
-- Table names are case-sensitive on MariaDB under Linux; they are spelled as the code spells them.

-- Staff (Select * from Staff Where IsActive = 1)
CREATE TABLE `Staff` (
  `PK` INT NOT NULL PRIMARY KEY,
  `Name` VARCHAR(255) NOT NULL DEFAULT '',
  `IsActive` INT NOT NULL DEFAULT 1,
  `PersonalID` INT AS (`PK`) VIRTUAL,
  `Vorname` VARCHAR(255) NOT NULL DEFAULT '',
  `Barcode` INT NOT NULL DEFAULT 0,
  `Gliederungspunkt` INT NOT NULL DEFAULT 0,
  `UeberID` INT NOT NULL DEFAULT 0
) DEFAULT CHARSET=utf8mb4;

-- OCultures: the groups of the crop list (Select * from OCultures)
CREATE TABLE `OCultures` (
  `PK` INT NOT NULL PRIMARY KEY,
  `Name` VARCHAR(255) NOT NULL DEFAULT ''
) DEFAULT CHARSET=utf8mb4;

-- ICultures: the crops entries are booked on (Work.FK_ICultures);
-- Select * from ICultures, OCultures where ICultures.FK_OCultures = OCultures.PK
CREATE TABLE `ICultures` (
  `PK` INT NOT NULL PRIMARY KEY,
  `FK_OCultures` INT NOT NULL DEFAULT 0,
  `Name` VARCHAR(255) NOT NULL DEFAULT '',
  `KulturID` INT AS (`PK`) VIRTUAL,
  `Kulturname` VARCHAR(255) AS (`Name`) VIRTUAL,
  `Barcode` INT NOT NULL DEFAULT 0,
  `Gliederungspunkt` INT NOT NULL DEFAULT 0,
  `UeberID` INT NOT NULL DEFAULT 0
) DEFAULT CHARSET=utf8mb4;

-- Jobs: the activities (Select * from Jobs Where IsActive = 1)
CREATE TABLE `Jobs` (
  `PK` INT NOT NULL PRIMARY KEY,
  `Name` VARCHAR(255) NOT NULL DEFAULT '',
  `IsActive` INT NOT NULL DEFAULT 1,
  `StdTaetigkeitID` INT AS (`PK`) VIRTUAL,
  `Taetigkeiten` VARCHAR(255) AS (`Name`) VIRTUAL,
  `Barcode` INT NOT NULL DEFAULT 0,
  `Gliederungspunkt` INT NOT NULL DEFAULT 0,
  `UeberID` INT NOT NULL DEFAULT 0
) DEFAULT CHARSET=utf8mb4;

-- Resources: the material, with its unit in the same row (Select * from Resources)
CREATE TABLE `Resources` (
  `PK` INT NOT NULL PRIMARY KEY,
  `Name` VARCHAR(255) NOT NULL DEFAULT '',
  `UnitKuerzel` VARCHAR(50) NOT NULL DEFAULT '',
  `MaterialID` INT AS (`PK`) VIRTUAL,
  `MaterialName` VARCHAR(255) AS (`Name`) VIRTUAL,
  `Barcode` INT NOT NULL DEFAULT 0,
  `Gliederungspunkt` INT NOT NULL DEFAULT 0,
  `UeberID` INT NOT NULL DEFAULT 0
) DEFAULT CHARSET=utf8mb4;

-- units (Select * From units; the tree control reads UnitID and UnitKuerzel)
CREATE TABLE `units` (
  `UnitID` INT NOT NULL PRIMARY KEY,
  `UnitKuerzel` VARCHAR(50) NOT NULL DEFAULT ''
) DEFAULT CHARSET=utf8mb4;

-- Work: one row per entry line (INSERT INTO Work (FK_Staff,FK_ICultures,FK_Jobs,Notes,Timestamp,
-- Duration,FK_Resources,ResourcesAmount)); Duration in hours, key 1000 = nothing chosen
CREATE TABLE `Work` (
  `FK_Staff` INT NULL,
  `FK_ICultures` INT NULL,
  `FK_Jobs` INT NULL,
  `Notes` TEXT NULL,
  `Timestamp` DATETIME NULL,
  `Duration` DOUBLE NULL,
  `FK_Resources` INT NULL,
  `ResourcesAmount` DOUBLE NULL
) DEFAULT CHARSET=utf8mb4;

-- system: one row, ID 0 (usage mode, RFID mode, database version; name shown in the title)
CREATE TABLE `system` (
  `ID` INT NOT NULL DEFAULT 0 PRIMARY KEY,
  `intBeTaBenutzung` INT NOT NULL DEFAULT 2,
  `strNameBetrieb` VARCHAR(255) NOT NULL DEFAULT '',
  `intRFIDModus` INT(1) NOT NULL DEFAULT 0,
  `DBVersion` VARCHAR(10) NULL DEFAULT '1.0'
) DEFAULT CHARSET=utf8mb4;
INSERT INTO `system` (`ID`, `intBeTaBenutzung`, `strNameBetrieb`, `intRFIDModus`, `DBVersion`) VALUES (0, 2, 'ProdIS-Plant', 0, '1.0');

-- beta7: one row, ID 0 (category names, '' = built-in name; Anzeige* 0 = category shown)
CREATE TABLE `beta7` (
  `ID` INT NOT NULL DEFAULT 0 PRIMARY KEY,
  `strNeuerNamePersonal` VARCHAR(255) NOT NULL DEFAULT '',
  `strNeuerNameKultur` VARCHAR(255) NOT NULL DEFAULT '',
  `strNeuerNameStandorte` VARCHAR(255) NOT NULL DEFAULT '',
  `strNeuerNameTaetigkeiten` VARCHAR(255) NOT NULL DEFAULT '',
  `strNeuerNameMaterialeinsatz` VARCHAR(255) NOT NULL DEFAULT '',
  `strNeuerNameErlaeuterungen` VARCHAR(255) NOT NULL DEFAULT '',
  `AnzeigePersonal` INT NOT NULL DEFAULT 0,
  `AnzeigeKulturen` INT NOT NULL DEFAULT 0,
  `AnzeigeStandorte` INT NOT NULL DEFAULT 0,
  `AnzeigeTaetigkeiten` INT NOT NULL DEFAULT 0,
  `AnzeigeMaterial` INT NOT NULL DEFAULT 0,
  `AnzeigeErlaeuterung` INT NOT NULL DEFAULT 0
) DEFAULT CHARSET=utf8mb4;
INSERT INTO `beta7` (`ID`) VALUES (0);
