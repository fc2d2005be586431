-- Tables and columns that selnoTor SYNC-Einstellungen reads and writes.
CREATE TABLE IF NOT EXISTS settingssystem (
    SettingType VARCHAR(100) NOT NULL PRIMARY KEY,
    SettingValue VARCHAR(255)
);

CREATE TABLE IF NOT EXISTS adrkategorien (
    LfdNr INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Bezeichnung VARCHAR(100)
);

CREATE TABLE IF NOT EXISTS projekte (
    LfdNr INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ProjektNummer VARCHAR(50),
    Projekt VARCHAR(200)
);

-- passwort: SHA-256 of the UTF-8 password, lowercase hex (see Login.VerifyPassword).
-- ModSecurity24 = 0: right for the SYNC settings; ModSecurity48 NULL or not 0: module SYNC.
CREATE TABLE IF NOT EXISTS personen (
    LfdNr INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Name VARCHAR(100),
    passwort VARCHAR(64),
    START DATETIME NULL,
    ENDE DATETIME NULL,
    ModSecurity24 INT NOT NULL DEFAULT 0,
    ModSecurity48 INT NULL
);
