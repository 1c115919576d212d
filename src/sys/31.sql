-- Panel model 31 (sys/31.mdb): the tree of parameters over the programming image (struct), the
-- parameters of each node (structd), the value lists (tbl) and the conditions (tblcalc).
CREATE TABLE struct (id INTEGER PRIMARY KEY AUTOINCREMENT, idp INTEGER DEFAULT 0, ord INTEGER DEFAULT 0, txt TEXT COLLATE NOCASE, lng INTEGER DEFAULT 0, idh TEXT COLLATE NOCASE DEFAULT '', del INTEGER DEFAULT 0, view2 INTEGER DEFAULT 0, obj TEXT COLLATE NOCASE DEFAULT '', maxi INTEGER DEFAULT 0, tblr INTEGER DEFAULT 0, nbr INTEGER DEFAULT 0, sbr INTEGER DEFAULT 0, offsetr INTEGER DEFAULT 0, rip INTEGER DEFAULT 0, sb INTEGER DEFAULT 0, offsetp INTEGER DEFAULT 0, tbl INTEGER DEFAULT 0, tblcalc2 INTEGER DEFAULT 0, adv INTEGER DEFAULT 0, type INTEGER DEFAULT 0, type2 INTEGER DEFAULT 0, nb INTEGER DEFAULT 0, mb INTEGER DEFAULT 0, offset INTEGER DEFAULT 0, offset2 INTEGER DEFAULT 0, offsetrip INTEGER DEFAULT 0);
CREATE TABLE structd (id INTEGER PRIMARY KEY AUTOINCREMENT, idp INTEGER DEFAULT 0, ord INTEGER DEFAULT 0, txt TEXT COLLATE NOCASE, lng INTEGER DEFAULT 0, type INTEGER DEFAULT 0, type2 INTEGER DEFAULT 0, tbl INTEGER DEFAULT 0, sb INTEGER DEFAULT 0, nb INTEGER DEFAULT 0, mb INTEGER DEFAULT 0, offset INTEGER DEFAULT 0, offset2 INTEGER DEFAULT 0, rip INTEGER DEFAULT 0, nrip INTEGER DEFAULT 0, offsetrip INTEGER DEFAULT 0, copia INTEGER DEFAULT 0, minv INTEGER DEFAULT 0, maxv INTEGER DEFAULT 0, adv INTEGER DEFAULT 0);
CREATE TABLE tbl (id INTEGER PRIMARY KEY AUTOINCREMENT, idP INTEGER DEFAULT 0, map INTEGER DEFAULT 0, txt TEXT COLLATE NOCASE, lng INTEGER DEFAULT 0, rip INTEGER DEFAULT 0, nbr INTEGER DEFAULT 0, sbr INTEGER DEFAULT 0, offsetr INTEGER DEFAULT 0, type INTEGER DEFAULT 0, type2 INTEGER DEFAULT 0, sb INTEGER DEFAULT 0, nb INTEGER DEFAULT 0, mb INTEGER DEFAULT 0, offset INTEGER DEFAULT 0, offset2 INTEGER DEFAULT 0, offsetrip INTEGER DEFAULT 0);
CREATE TABLE tblcalc (id INTEGER PRIMARY KEY AUTOINCREMENT, idP INTEGER DEFAULT 0, sb INTEGER DEFAULT 0, mb INTEGER DEFAULT 0, value INTEGER DEFAULT 0, offsetrip INTEGER DEFAULT 0);
-- The tree: blocks with maxi instances are named by the nbr bytes at sbr + offsetr*(ix-1).
INSERT INTO struct (id,idp,ord,txt,lng,idh,del,view2,obj,maxi,tblr,nbr,sbr,offsetr) VALUES (1,0,1,'Generale',8001,'',0,0,'',0,0,0,0,0);
INSERT INTO struct (id,idp,ord,txt,lng,idh,del,view2,obj,maxi,tblr,nbr,sbr,offsetr) VALUES (2,0,2,'Zone',8002,'',0,0,'ZO',8,0,16,16,24);
INSERT INTO struct (id,idp,ord,txt,lng,idh,del,view2,obj,maxi,tblr,nbr,sbr,offsetr) VALUES (3,0,3,'Gruppi',8003,'',0,0,'GR',4,0,16,208,24);
INSERT INTO struct (id,idp,ord,txt,lng,idh,del,view2,obj,maxi,tblr,nbr,sbr,offsetr) VALUES (4,0,4,'Utenti',8004,'',0,0,'US',8,0,16,304,24);
-- NewMW: the three zone-to-group areas (sb) and the bytes of a zone record (offsetrip).
INSERT INTO struct (id,idp,ord,txt,idh,view2,tblcalc2) VALUES (90,0,90,'cdir','[cdir GR txt]',9,1);
INSERT INTO tblcalc (idP,sb,value,offsetrip) VALUES (1,35,0,24), (1,36,0,24), (1,37,0,24);
-- A zone whose type byte is 0 (not used) is left out (CheckCalcValue).
INSERT INTO tblcalc (idP,sb,mb,value,offsetrip) VALUES (2,32,255,0,24);
-- The parameters of each block: type/type2 as mDefine's cType_/cTxt_/cDdw_/cCbx_, the value at sb + offset*(ix-1), nb bytes, mb bit mask.
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (1,1,1,'Nome impianto',8011,1,0,0,5,11,0,0,0,0,0,0,0);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (2,1,2,'Tempo di ingresso (s)',8012,1,2,0,1,1,0,0,0,0,120,0,0);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (3,1,3,'Tempo di uscita (s)',8013,1,2,0,2,1,0,0,0,0,120,0,0);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (4,1,4,'Uscita sirena',8014,2,4,0,3,1,1,0,0,0,0,0,0);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (5,1,5,'Lingua',8015,3,2,2,4,1,0,0,0,0,0,0,0);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (6,1,6,'Base tempi ronda',8016,2,6,0,3,1,2,0,0,0,0,1,0);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (10,2,1,'Nome',8021,1,0,0,16,16,0,24,0,0,0,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (11,2,2,'Tipo',8022,3,2,1,32,1,255,24,1,0,0,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (12,2,3,'Escludibile',8023,2,0,0,33,1,1,24,1,0,0,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (13,2,4,'Ritardo (s)',8024,1,2,0,34,1,255,24,1,0,120,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (14,2,5,'Gruppi',8025,5,1,10,35,1,255,24,1,0,0,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (15,2,6,'Doppio bilanciamento',8026,2,0,0,33,1,2,24,1,0,0,1,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (20,3,1,'Nome',8021,1,0,0,208,16,0,24,0,0,0,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (21,3,2,'Colore',8031,1,14,14,224,3,255,24,1,0,0,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (30,4,1,'Nome',8021,1,0,0,304,16,0,24,0,0,0,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (31,4,2,'Codice',8041,1,5,0,320,6,0,24,0,4,6,0,1);
INSERT INTO structd (id,idp,ord,txt,lng,type,type2,tbl,sb,nb,mb,offset,copia,minv,maxv,adv,rip) VALUES (32,4,3,'Gruppi',8025,5,2,10,326,1,255,24,1,0,0,0,1);
-- Value lists (idP) with their texts; list 10 are object lists: rip items named at sbr + offsetr*(i-1), one bit each at sb + (i-1)\8, offsetrip bytes a block instance.
INSERT INTO tbl (idP,map,txt,lng) VALUES (1,0,'Non usata',8051);
INSERT INTO tbl (idP,map,txt,lng) VALUES (1,1,'Istantanea',8052);
INSERT INTO tbl (idP,map,txt,lng) VALUES (1,2,'Ritardata',8053);
INSERT INTO tbl (idP,map,txt,lng) VALUES (1,3,'24 ore',8054);
INSERT INTO tbl (idP,map,txt,lng) VALUES (2,0,'Italiano',0);
INSERT INTO tbl (idP,map,txt,lng) VALUES (2,1,'English',0);
INSERT INTO tbl (idP,map,txt,lng,rip,nbr,sbr,offsetr,type,sb,nb,mb,offset2,offsetrip) VALUES (10,1,'Gruppi',8025,4,16,208,24,2,35,1,-1,1,24), (10,2,'Gruppi',8025,4,16,208,24,2,326,1,-1,1,24);
-- The keypad menu: node 5 holds the MENU row; MENUID gives the records (sb, offsetp bytes each: id, idp, ord, txtID, objID, objIX, cmdID), MENUOBJ/MENUCMD/MENUTXT their lists.
INSERT INTO struct (id,idp,ord,txt,lng) VALUES (5,0,5,'Menu tastiera',6011);
INSERT INTO struct (id,idp,ord,txt,idh,view2) VALUES (6,5,1,'MENU','MENU',9);
INSERT INTO struct (id,idp,ord,txt,idh,view2,sb,offsetp) VALUES (7,6,1,'MENUID','MENUID',9,640,8);
INSERT INTO struct (id,idp,ord,txt,idh,view2,tbl) VALUES (8,6,2,'MENUOBJ','MENUOBJ',9,20), (9,6,3,'MENUCMD','MENUCMD',9,21), (10,6,4,'MENUTXT','MENUTXT',9,22);
INSERT INTO structd (idp,ord,txt,lng,type,type2,tbl,sb,nb,offset,minv,maxv) VALUES (6,1,'Testo',8061,3,2,22,643,1,8,0,0), (6,2,'Oggetto',8062,3,2,20,644,1,8,0,0), (6,3,'Elemento',8063,1,2,0,645,1,8,0,16), (6,4,'Comando',8064,3,2,21,646,1,8,0,0);
INSERT INTO tbl (idP,map,txt,lng,nbr,sbr,offsetr) VALUES (20,0,'-',0,0,0,0), (20,1,'Zone',8002,16,16,24), (20,2,'Gruppi',8003,16,208,24), (20,3,'Uscite',8065,16,560,16);
INSERT INTO tbl (idP,map,txt,lng) VALUES (21,0,'-',0), (21,1,'Inserisci',8066), (21,2,'Disinserisci',8067), (21,3,'Escludi',8068), (21,4,'Includi',8069);
INSERT INTO tbl (idP,map,txt,lng) VALUES (22,0,'-',0), (22,1,'Inserimento',8070), (22,2,'Stato impianto',8071), (22,3,'Impostazioni',8072);
-- The XML description for the web server: elements (view2 0) with their attributes (view2 3).
INSERT INTO struct (id,idp,ord,txt) VALUES (100,0,100,'XML');
INSERT INTO struct (id,idp,ord,txt,maxi,tblcalc2,nbr,sbr,offsetr) VALUES (101,100,1,'<xmlzona/>',8,2,16,16,24), (110,100,2,'<xmlgruppo/>',4,0,16,208,24);
INSERT INTO struct (id,idp,ord,txt,view2,type,type2,sb,nb,offset) VALUES (102,101,1,'<xmltipo/>',3,3,2,32,1,24), (103,101,2,'<xmlritardo/>',3,1,2,34,1,24), (104,101,3,'<xmlgruppi/>',3,1,2,35,1,24), (111,110,1,'<xmlcolore/>',3,1,14,224,3,24);
