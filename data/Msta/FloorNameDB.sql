-- Msta\FloorNameDB.mdb: floor names by ID 1-9 (003 puts them in L_W.Floor_1..9).
CREATE TABLE tblFloorName (
  ID INTEGER DEFAULT 0,
  FloorName TEXT(20)
);
INSERT INTO tblFloorName VALUES (1, '1F');
INSERT INTO tblFloorName VALUES (2, '2F');
INSERT INTO tblFloorName VALUES (3, '3F');
INSERT INTO tblFloorName VALUES (4, '4F');
INSERT INTO tblFloorName VALUES (5, '5F');
INSERT INTO tblFloorName VALUES (6, 'B1F');
INSERT INTO tblFloorName VALUES (7, 'RF');
INSERT INTO tblFloorName VALUES (8, 'PH');
INSERT INTO tblFloorName VALUES (9, 'その他');
