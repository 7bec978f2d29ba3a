-- Schema of daten\zhl.mdb, the program's database; text compares and sorts without regard to case, as in Jet.
CREATE TABLE nutzer (nutzer TEXT COLLATE NOCASE, lastkw TEXT COLLATE NOCASE, lastliste TEXT COLLATE NOCASE, version TEXT COLLATE NOCASE);
INSERT INTO nutzer (version) VALUES ('14.12.2026');
CREATE TABLE kennw (auto INTEGER PRIMARY KEY AUTOINCREMENT, anwendung TEXT COLLATE NOCASE, benutznam TEXT COLLATE NOCASE, kennw TEXT COLLATE NOCASE, sonst TEXT COLLATE NOCASE, kdnr TEXT COLLATE NOCASE, häufig TEXT COLLATE NOCASE, aktdatum TEXT COLLATE NOCASE);
