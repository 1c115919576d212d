-- Template of the keypad menu database, copied for each programming session by Menu_CreateDB.
CREATE TABLE menu (id INTEGER PRIMARY KEY, idp INTEGER DEFAULT 0, ord INTEGER DEFAULT 0, txtID INTEGER DEFAULT 0, objID INTEGER DEFAULT 0, objIX INTEGER DEFAULT 0, cmdID INTEGER DEFAULT 0, txt TEXT COLLATE NOCASE, img TEXT COLLATE NOCASE);
