-- Msta\MethodDB.mdb: rounding rules (tblMath_Method) and duct length rules (tblDuct_Method).
-- 002 copies it to User; 003 copies both tables into the project database.
-- ID 1 気積, 2 必要有効換気量, 3 合計床面積, 4 平均天井高 (021's editor: ID = grid row; the phases read them
-- ORDER BY ID into slots 0..3). Method: 1 real value, 2 round half up, 3 round down, 4 round up;
-- PositionS: the decimal place rounded at (小数点第n位), so n - 1 places are kept.
CREATE TABLE tblMath_Method (
  ID INTEGER DEFAULT 0,
  Method INTEGER DEFAULT 0,
  PositionS INTEGER DEFAULT 0
);
INSERT INTO tblMath_Method (ID, Method, PositionS) VALUES (1, 2, 2);
INSERT INTO tblMath_Method (ID, Method, PositionS) VALUES (2, 2, 2);
INSERT INTO tblMath_Method (ID, Method, PositionS) VALUES (3, 2, 3);
INSERT INTO tblMath_Method (ID, Method, PositionS) VALUES (4, 2, 3);

-- Method: 1 rounds up to 0.5 m, 2 to 1 m; AddLen: length added (m). A0 and A1 stand at Code 900, where getDuctMethod looks them up.
CREATE TABLE tblDuct_Method (
  ID INTEGER DEFAULT 0,
  GroupNo INTEGER DEFAULT 0,
  GroupName TEXT(50),
  Syu TEXT(10),
  SyuruiName TEXT(50),
  Code INTEGER DEFAULT 0,
  Method INTEGER DEFAULT 0,
  AddLen REAL DEFAULT 0
);
INSERT INTO tblDuct_Method VALUES (1, 1, 'PES標準', 'A0', '塩ビ管', 900, 1, 0.5);
INSERT INTO tblDuct_Method VALUES (2, 1, 'PES標準', 'A1', '矩形ダクト', 900, 1, 0.5);
INSERT INTO tblDuct_Method VALUES (3, 1, 'PES標準', 'W0', 'フレキダクト', 100, 2, 1);
INSERT INTO tblDuct_Method VALUES (4, 1, 'PES標準', 'X2', 'スパイラルダクト', 100, 2, 1);
