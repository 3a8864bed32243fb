-- Msta\RunCostDB.mdb: running-cost settings (master copy). 002 copies it to User when the user has
-- none, and copies tblColorName from here into an older user copy ([;database=...] SELECT INTO).
CREATE TABLE tblCost (
  RunCost REAL DEFAULT 0,
  ConsTax INTEGER DEFAULT 0,
  TaxDispFlg INTEGER DEFAULT 0
);
INSERT INTO tblCost (RunCost, ConsTax, TaxDispFlg) VALUES (31, 10, 0);

-- Duct colour names by symbol (021 frmColorName edits B, C and P): names of the options it offers,
-- the ones 007 and 021 take when the table is empty.
CREATE TABLE tblColorName (
  Kigou TEXT(10),
  ColorName TEXT(50)
);
INSERT INTO tblColorName (Kigou, ColorName) VALUES ('B', 'Yellow');
INSERT INTO tblColorName (Kigou, ColorName) VALUES ('C', 'Yellow');
INSERT INTO tblColorName (Kigou, ColorName) VALUES ('P', 'Purple');

-- Duct length added per floor (mm).
CREATE TABLE tblDuctFloorLen (
  DuctFloorLen INTEGER DEFAULT 0
);
INSERT INTO tblDuctFloorLen (DuctFloorLen) VALUES (500);
