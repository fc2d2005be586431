-- Small sample content for the start command (and the tests): categories, projects and users.
-- Passwords: Mueller "sync", Schmidt "geheim" (no SYNC right), Alt "alt" (left), Ohne "ohne" (no SYNC module).
INSERT INTO adrkategorien (LfdNr, Bezeichnung) VALUES (1, 'Kunden'), (2, 'Lieferanten'), (3, 'Partner');
INSERT INTO projekte (LfdNr, ProjektNummer, Projekt) VALUES (1, 'P-100', 'Neubau Halle'), (2, 'P-200', 'Umbau Büro'), (3, 'P-300', 'Wartung');
INSERT INTO personen (LfdNr, Name, passwort, START, ENDE, ModSecurity24, ModSecurity48) VALUES
    (1, 'Mueller', SHA2('sync', 256), '2020-01-01', NULL, 0, NULL),
    (2, 'Schmidt', SHA2('geheim', 256), NULL, NULL, 1, 1),
    (3, 'Alt', SHA2('alt', 256), '2010-01-01', '2015-12-31', 0, NULL),
    (4, 'Ohne', SHA2('ohne', 256), NULL, NULL, 0, 0);
