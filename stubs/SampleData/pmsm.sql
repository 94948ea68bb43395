-- Side file pmsMN.accdb: links back to the tables of pmsN (mldLinkTables.JK_CreateLinkTableForMFG);
-- the ones pmsN has. {folder} is the folder the files are made in, {n} the company file number.
CREATE TABLE MSysLinks (Name TEXT COLLATE NOCASE, Database TEXT COLLATE NOCASE, ForeignName TEXT COLLATE NOCASE);
INSERT INTO MSysLinks VALUES ('stock', '{folder}\PMS{n}.mdb', 'stock');
INSERT INTO MSysLinks VALUES ('taxplan', '{folder}\PMS{n}.mdb', 'taxplan');
INSERT INTO MSysLinks VALUES ('product', '{folder}\PMS{n}.mdb', 'product');
INSERT INTO MSysLinks VALUES ('party', '{folder}\PMS{n}.mdb', 'party');
INSERT INTO MSysLinks VALUES ('unit', '{folder}\PMS{n}.mdb', 'unit');
INSERT INTO MSysLinks VALUES ('prodstockopening', '{folder}\PMS{n}.mdb', 'prodstockopening');
INSERT INTO MSysLinks VALUES ('purchase', '{folder}\PMS{n}.mdb', 'purchase');
INSERT INTO MSysLinks VALUES ('purchasedetail', '{folder}\PMS{n}.mdb', 'purchasedetail');
INSERT INTO MSysLinks VALUES ('prodcompdetail', '{folder}\PMS{n}.mdb', 'prodcompdetail');
INSERT INTO MSysLinks VALUES ('company', '{folder}\PMS{n}.mdb', 'company');
INSERT INTO MSysLinks VALUES ('godown', '{folder}\PMS{n}.mdb', 'godown');
