-- User\RunCostDB.mdb as an earlier version left it: tblCost only. At start-up 002 reads tblCost
-- and, finding no tblColorName, copies it from Msta\RunCostDB.mdb.
CREATE TABLE tblCost (
  RunCost REAL DEFAULT 0,
  ConsTax INTEGER DEFAULT 0,
  TaxDispFlg INTEGER DEFAULT 0
);
INSERT INTO tblCost (RunCost, ConsTax, TaxDispFlg) VALUES (27, 10, 1);

CREATE TABLE tblDuctFloorLen (
  DuctFloorLen INTEGER DEFAULT 0
);
INSERT INTO tblDuctFloorLen (DuctFloorLen) VALUES (500);
