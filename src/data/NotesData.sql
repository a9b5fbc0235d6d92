-- Schema of NotesData.mdb: the category tree and the notes. Off Windows the file is a SQLite
-- database, opened through the OLE DB stand-in in stubs/OleDb.
CREATE TABLE Category (ID INTEGER PRIMARY KEY, PID INTEGER NOT NULL, name TEXT NOT NULL, AddDate DATETIME, LastDate DATETIME, SubCates INTEGER DEFAULT 0, Notes INTEGER DEFAULT 0);
CREATE TABLE Notes (id INTEGER PRIMARY KEY, name TEXT NOT NULL, pid INTEGER NOT NULL, type TEXT, isFav BOOLEAN DEFAULT 0, AddDate DATETIME, LastDate DATETIME, Length INTEGER DEFAULT 0, NoteText TEXT);
-- The root category: MakeTree looks it up by its parent -1.
INSERT INTO Category VALUES (1, -1, 'Root', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 0);
