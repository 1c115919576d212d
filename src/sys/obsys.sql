-- The system database (sys/obsys.mdb). On a first run it is copied to archive/obmain.mdb, the
-- main database; AllineaDati then reloads the reference tables of the main database from it.
-- Text columns compare without case, and ids are never given again (AUTOINCREMENT), as in Jet.
CREATE TABLE opt (upg INTEGER DEFAULT 0);
INSERT INTO opt VALUES (0);

CREATE TABLE txt (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE);

-- Operators and customers; lvl holds the encrypted level name (customers: GUEST).
CREATE TABLE rubrica (id INTEGER PRIMARY KEY AUTOINCREMENT, del INTEGER DEFAULT 0, lvl TEXT COLLATE NOCASE DEFAULT '', name TEXT COLLATE NOCASE, to0 TEXT COLLATE NOCASE, gsm TEXT COLLATE NOCASE, email TEXT COLLATE NOCASE);
INSERT INTO rubrica VALUES (1, 0, '', 'Mario Rossi', 'Via Roma 1', '+39 333 0000001', 'mario.rossi@example.com');
INSERT INTO rubrica VALUES (2, 0, '', 'Anna Bianchi', 'Corso Italia 5', '+39 333 0000002', 'anna.bianchi@example.com');

CREATE TABLE impianti (id INTEGER PRIMARY KEY AUTOINCREMENT, name TEXT COLLATE NOCASE, prg TEXT COLLATE NOCASE, tel TEXT COLLATE NOCASE, ip TEXT COLLATE NOCASE, tcp TEXT COLLATE NOCASE DEFAULT '0', idr INTEGER DEFAULT 0, del INTEGER DEFAULT 0, fav TEXT COLLATE NOCASE, eol0 INTEGER DEFAULT 0, eol1 INTEGER DEFAULT 0, tm0 INTEGER DEFAULT 0, tm1 INTEGER DEFAULT 0, fw0 INTEGER DEFAULT 0, fw1 INTEGER DEFAULT 0);
INSERT INTO impianti (id, name, prg, tel, ip, tcp, idr) VALUES (1, 'Villa Rossi', '', '000 0000000', '127.0.0.1', '0', 1);
INSERT INTO impianti (id, name, prg, tel, ip, tcp, idr) VALUES (2, 'Negozio Bianchi', '', '000 0000000', '127.0.0.1', '0', 2);

CREATE TABLE att (id INTEGER PRIMARY KEY AUTOINCREMENT, del INTEGER DEFAULT 0, idI INTEGER, txt TEXT COLLATE NOCASE, dt0 TEXT COLLATE NOCASE, p0 INTEGER DEFAULT 0, p1 INTEGER DEFAULT 0, p2 INTEGER DEFAULT 0, p3 INTEGER DEFAULT 0, p4 INTEGER DEFAULT 0, p5 INTEGER DEFAULT 0, p6 INTEGER DEFAULT 0, p7 INTEGER DEFAULT 0);
CREATE TABLE rec (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE);
CREATE TABLE eolgroup (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE);
INSERT INTO eolgroup VALUES (1, 'Allarmi');
CREATE TABLE rpt (id INTEGER PRIMARY KEY AUTOINCREMENT, ideolgroup INTEGER, idr INTEGER, idI INTEGER);
CREATE TABLE mdm (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE);
INSERT INTO mdm VALUES (1, 'Modem PSTN');
CREATE TABLE img (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE, cpy TEXT COLLATE NOCASE);

-- Panel models.
CREATE TABLE pnl_serie (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE, cpy TEXT COLLATE NOCASE, cvt INTEGER DEFAULT 0);
INSERT INTO pnl_serie VALUES (1, 'DR', 'WELVANOR', 0);
CREATE TABLE pnl (id INTEGER PRIMARY KEY AUTOINCREMENT, cpy TEXT COLLATE NOCASE, txt TEXT COLLATE NOCASE, txt_large TEXT COLLATE NOCASE, serie INTEGER, fw INTEGER DEFAULT 0, chkv INTEGER DEFAULT 0, chkvv INTEGER DEFAULT 0);
INSERT INTO pnl VALUES (31, 'WELVANOR', 'DR 8', '|l1:Centrale DR 8|l2:DR 8 control panel', 1, 100, 0, 0);

-- Object types and, per model, where their names lie in the programming image.
CREATE TABLE obj (obj TEXT COLLATE NOCASE PRIMARY KEY, ord INTEGER, txt TEXT COLLATE NOCASE, lng INTEGER, mw INTEGER DEFAULT 0, ob INTEGER DEFAULT 0);
INSERT INTO obj VALUES ('ZO', 1, 'Zona', 6001, 1, 1);
INSERT INTO obj VALUES ('GR', 2, 'Gruppo', 6002, 1, 1);
INSERT INTO obj VALUES ('US', 3, 'Utente', 6003, 0, 1);
INSERT INTO obj VALUES ('KB', 4, 'Tastiera', 6004, 0, 1);
INSERT INTO obj VALUES ('PX', 5, 'Lettore di prossimità', 6005, 0, 1);
INSERT INTO obj VALUES ('OU', 6, 'Uscita', 6006, 0, 1);
INSERT INTO obj VALUES ('PP', 7, 'Alimentazione', 6007, 1, 0);
INSERT INTO obj VALUES ('PB', 8, 'Batteria', 6008, 1, 0);
INSERT INTO obj VALUES ('TL', 9, 'Linea telefonica', 6009, 1, 0);
INSERT INTO obj VALUES ('GS', 10, 'GSM', 6010, 1, 0);
INSERT INTO obj VALUES ('X2', 11, 'Menu tastiera', 6011, 0, 0);

CREATE TABLE pnl_obj (id INTEGER PRIMARY KEY AUTOINCREMENT, pnl INTEGER, obj TEXT COLLATE NOCASE, maxi INTEGER, sb INTEGER, offset INTEGER, tbl INTEGER, nb INTEGER);
INSERT INTO pnl_obj VALUES (1, 31, 'ZO', 8, 16, 24, 0, 16);
INSERT INTO pnl_obj VALUES (2, 31, 'GR', 4, 208, 24, 0, 16);
INSERT INTO pnl_obj VALUES (3, 31, 'US', 8, 304, 24, 0, 16);
INSERT INTO pnl_obj VALUES (4, 31, 'KB', 2, 496, 16, 0, 16);
INSERT INTO pnl_obj VALUES (5, 31, 'PX', 2, 528, 16, 0, 16);
INSERT INTO pnl_obj VALUES (6, 31, 'OU', 4, 560, 16, 0, 16);
INSERT INTO pnl_obj VALUES (7, 31, 'X2', 16, 640, 8, 0, 0);
INSERT INTO pnl_obj VALUES (8, 31, 'PP', 1, 0, 0, 0, 0);
INSERT INTO pnl_obj VALUES (9, 31, 'PB', 1, 0, 0, 0, 0);
INSERT INTO pnl_obj VALUES (10, 31, 'TL', 1, 0, 0, 0, 0);
INSERT INTO pnl_obj VALUES (11, 31, 'GS', 1, 0, 0, 0, 0);

CREATE TABLE obj_cmd (id INTEGER PRIMARY KEY AUTOINCREMENT, obj TEXT COLLATE NOCASE, obj_ord INTEGER, txt TEXT COLLATE NOCASE, mw INTEGER DEFAULT 0);
INSERT INTO obj_cmd VALUES (1, 'GR', 0, 'Inserimento totale', 1);
INSERT INTO obj_cmd VALUES (2, 'GR', 1, 'Inserimento parziale', 1);
INSERT INTO obj_cmd VALUES (3, 'GR', 2, 'Disinserimento', 1);
INSERT INTO obj_cmd VALUES (4, 'GR', 3, 'Reset allarmi', 1);
INSERT INTO obj_cmd VALUES (5, 'ZO', 0, 'Escludi', 1);
INSERT INTO obj_cmd VALUES (6, 'ZO', 1, 'Includi', 1);
INSERT INTO obj_cmd VALUES (7, 'ZO', 2, 'Test', 1);
INSERT INTO obj_cmd VALUES (8, 'OU', 0, 'Attiva', 0);
INSERT INTO obj_cmd VALUES (9, 'OU', 1, 'Disattiva', 0);

CREATE TABLE obj_map (id INTEGER PRIMARY KEY AUTOINCREMENT, obj TEXT COLLATE NOCASE, obj_ord INTEGER, txt TEXT COLLATE NOCASE);
CREATE TABLE obj_sts (id INTEGER PRIMARY KEY AUTOINCREMENT, obj TEXT COLLATE NOCASE, obj_ord INTEGER, txt TEXT COLLATE NOCASE);
INSERT INTO obj_sts VALUES (1, 'ZO', 0, 'Riposo');
INSERT INTO obj_sts VALUES (2, 'ZO', 1, 'Allarme');
INSERT INTO obj_sts VALUES (3, 'ZO', 2, 'Esclusa');
INSERT INTO obj_sts VALUES (4, 'GR', 0, 'Disinserito');
INSERT INTO obj_sts VALUES (5, 'GR', 1, 'Inserito');
INSERT INTO obj_sts VALUES (6, 'OU', 0, 'Spenta');
INSERT INTO obj_sts VALUES (7, 'OU', 1, 'Attiva');

CREATE TABLE obj_sty (id INTEGER PRIMARY KEY AUTOINCREMENT, obj TEXT COLLATE NOCASE, def INTEGER DEFAULT 0, ord INTEGER, txt TEXT COLLATE NOCASE, cpy TEXT COLLATE NOCASE);
INSERT INTO obj_sty VALUES (1, 'GR', 1, 1, 'Gruppo', 'WELVANOR');
INSERT INTO obj_sty VALUES (2, 'ZO', 1, 1, 'Zona', 'WELVANOR');
INSERT INTO obj_sty VALUES (3, 'PP', 1, 1, 'Alimentazione', 'WELVANOR');
INSERT INTO obj_sty VALUES (4, 'PB', 1, 1, 'Batteria', 'WELVANOR');
INSERT INTO obj_sty VALUES (5, 'TL', 1, 1, 'Linea telefonica', 'WELVANOR');
INSERT INTO obj_sty VALUES (6, 'GS', 1, 1, 'GSM', 'WELVANOR');
INSERT INTO obj_sty VALUES (7, 'OU', 1, 1, 'Uscita', 'WELVANOR');
CREATE TABLE obj_sty_sts (id INTEGER PRIMARY KEY AUTOINCREMENT, sty INTEGER, sts INTEGER, backcolor INTEGER, forecolor INTEGER);
INSERT INTO obj_sty_sts (sty, sts, backcolor, forecolor) VALUES (2, 1, 16777215, 0);
INSERT INTO obj_sty_sts (sty, sts, backcolor, forecolor) VALUES (2, 2, 16711680, 16777215);
INSERT INTO obj_sty_sts (sty, sts, backcolor, forecolor) VALUES (2, 3, 12632256, 0);
INSERT INTO obj_sty_sts (sty, sts, backcolor, forecolor) VALUES (1, 4, 65280, 0);
INSERT INTO obj_sty_sts (sty, sts, backcolor, forecolor) VALUES (1, 5, 16744448, 0);
INSERT INTO obj_sty_sts (sty, sts, backcolor, forecolor) VALUES (7, 6, 16777215, 0);
INSERT INTO obj_sty_sts (sty, sts, backcolor, forecolor) VALUES (7, 7, 16776960, 0);

-- Event catalogue: protocol (eol_pro), category (eol_cat, the EolCategories values) and the
-- event codes of each protocol that cEvents reads.
CREATE TABLE eol_pro (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE);
INSERT INTO eol_pro VALUES (0, 'Dir');
INSERT INTO eol_pro VALUES (1, 'Contact ID');
INSERT INTO eol_pro VALUES (4, 'SIA');
CREATE TABLE eol_cat (id INTEGER PRIMARY KEY AUTOINCREMENT, txt TEXT COLLATE NOCASE, lng INTEGER, backcolor INTEGER);
INSERT INTO eol_cat VALUES (1, 'Allarmi', 6101, 16737894);
INSERT INTO eol_cat VALUES (2, 'Tecnici', 6102, 16776960);
INSERT INTO eol_cat VALUES (3, 'Inserimenti', 6103, 10092441);
INSERT INTO eol_cat VALUES (4, 'Autotest', 6104, 10079487);
INSERT INTO eol_cat VALUES (5, 'Vari', 6105, 13421823);
INSERT INTO eol_cat VALUES (6, 'Codici', 6106, 16777215);
INSERT INTO eol_cat VALUES (7, 'Ripristini', 6107, 15658734);
CREATE TABLE eol (id INTEGER PRIMARY KEY AUTOINCREMENT, cat INTEGER, prot INTEGER, code TEXT COLLATE NOCASE, lng INTEGER, obj TEXT COLLATE NOCASE, obj2 TEXT COLLATE NOCASE, code_att TEXT COLLATE NOCASE, ob INTEGER DEFAULT 1);
INSERT INTO eol VALUES (1, 1, 0, '0001', 5001, 'ZO', NULL, '0002', 1);
INSERT INTO eol VALUES (2, 7, 0, '0002', 5002, 'ZO', NULL, NULL, 1);
INSERT INTO eol VALUES (3, 2, 0, '0003', 5003, 'ZO', NULL, NULL, 1);
INSERT INTO eol VALUES (4, 6, 0, '0006', 5006, 'US', NULL, NULL, 1);
INSERT INTO eol VALUES (5, 3, 0, '0012', 5012, 'GR', NULL, NULL, 1);
INSERT INTO eol VALUES (6, 3, 0, '0013', 5013, 'GR', NULL, NULL, 1);
INSERT INTO eol VALUES (7, 5, 0, '7023', 5023, NULL, NULL, NULL, 1);
INSERT INTO eol VALUES (101, 1, 1, '1130', 5101, 'ZO', NULL, '3130', 1);
INSERT INTO eol VALUES (102, 7, 1, '3130', 5102, 'ZO', NULL, NULL, 1);
INSERT INTO eol VALUES (103, 3, 1, '1401', 5103, 'US', NULL, NULL, 1);
INSERT INTO eol VALUES (201, 1, 4, 'BA', 5201, 'ZO', NULL, 'BR', 1);
INSERT INTO eol VALUES (202, 7, 4, 'BR', 5202, 'ZO', NULL, NULL, 1);
INSERT INTO eol VALUES (203, 3, 4, 'OP', 5203, 'US', NULL, NULL, 1);
