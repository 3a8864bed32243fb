-- Msta\RoomDB.mdb: room names and room patterns. 003 copies its tables into User\RoomDB.mdb.
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE tblPatCalc (
  SeqNumber INTEGER DEFAULT 0,
  PatNo INTEGER DEFAULT 0,
  RoomName TEXT(255),
  FloorID INTEGER DEFAULT 0,
  RoomArea REAL DEFAULT 0,
  RoomHeight REAL DEFAULT 0,
  ApplyKbn INTEGER DEFAULT 0,
  RoomCapacity REAL DEFAULT 0,
  RoomID INTEGER DEFAULT 0,
  RoomIDSub INTEGER DEFAULT 0
);

CREATE TABLE tblPatData (
  PatNo INTEGER DEFAULT 0,
  FloorID INTEGER DEFAULT 0,
  SeqNumber INTEGER DEFAULT 0,
  RoomType TEXT(255),
  ApplyKbn INTEGER DEFAULT 0,
  Floor TEXT(255),
  RoomName TEXT(255),
  RoomHeight REAL DEFAULT 0,
  RoomArea REAL DEFAULT 0,
  Ventilation REAL DEFAULT 0,
  ColorCode INTEGER DEFAULT 0,
  KikiType_0 INTEGER DEFAULT 0,
  KikiType_1 INTEGER DEFAULT 0,
  AreaNo INTEGER DEFAULT 0,
  RoomBlockID INTEGER DEFAULT 0,
  CalcType INTEGER DEFAULT 0,
  RoomAreaInputM2 INTEGER DEFAULT 0,
  RoomAreaInputJou INTEGER DEFAULT 0,
  RoomCapacity REAL DEFAULT 0,
  MatArea INTEGER DEFAULT 0,
  RoomTypeID INTEGER DEFAULT 0
);

CREATE TABLE tblPatDataNew (
  PatNo INTEGER DEFAULT 0,
  Floor TEXT(255),
  SeqNumber INTEGER DEFAULT 0,
  RoomType TEXT(255),
  ApplyKbn INTEGER DEFAULT 0,
  RoomName TEXT(255),
  RoomHeight REAL DEFAULT 0,
  RoomArea REAL DEFAULT 0,
  Ventilation REAL DEFAULT 0,
  ColorCode INTEGER DEFAULT 0,
  KikiType_0 INTEGER DEFAULT 0,
  KikiType_1 INTEGER DEFAULT 0,
  AreaNo INTEGER DEFAULT 0,
  FloorID INTEGER DEFAULT 0,
  RoomBlockID INTEGER DEFAULT 0,
  CalcType INTEGER DEFAULT 0,
  RoomAreaInputM2 REAL DEFAULT 0,
  RoomAreaInputJou REAL DEFAULT 0,
  RoomCapacity REAL DEFAULT 0,
  MatArea REAL DEFAULT 0,
  RoomTypeID INTEGER DEFAULT 0
);

CREATE TABLE tblPatNameNew (
  PatNo INTEGER DEFAULT 0,
  PatName TEXT(255)
);

CREATE TABLE tblRoomNew3 (
  RoomName TEXT(255),
  SeqNumber INTEGER DEFAULT 0,
  GroopID INTEGER DEFAULT 0,
  Flg TEXT(10)
);

-- Room names by group: 005's room picker shows list i as GroopID i + 1 (1 トイレ, 2 洗面所, 3 浴室, 4 廊下,
-- 8 リビング, 9 洋室, 10 和室, 11 寝室, 12 台所) with that list's Flg.
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('居間', 1, 8, '1');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('寝室', 2, 11, '0');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('子供室', 3, 9, '0');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('和室', 4, 10, '0');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('台所', 5, 12, '2');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('浴室', 6, 3, '5');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('洗面所', 7, 2, '4');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('トイレ', 8, 1, '3');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('廊下', 9, 4, '6');
INSERT INTO tblRoomNew3 (RoomName, SeqNumber, GroopID, Flg) VALUES ('玄関', 10, 4, '6');
