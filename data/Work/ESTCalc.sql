-- Work\ESTCalc.mdb: work tables for estimate totals, opened in the work folder by 013 and 016.
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE tblEstCalc (
  Syu INTEGER DEFAULT 0,
  Hinban TEXT(255),
  Tanka INTEGER DEFAULT 0,
  Daisu INTEGER DEFAULT 0,
  HinName TEXT(255)
);

CREATE TABLE tblHyousiCalc (
  FloorID INTEGER DEFAULT 0,
  Hinmei TEXT(255),
  EstimateFlg INTEGER DEFAULT 0,
  Kingaku INTEGER DEFAULT 0
);

CREATE TABLE tblKikiCalc (
  Hinban TEXT(255),
  Daisu INTEGER DEFAULT 0,
  RoomName TEXT(255),
  FloorID INTEGER DEFAULT 0,
  KikiType INTEGER DEFAULT 0,
  HontID INTEGER DEFAULT 0,
  CntNo TEXT(255),
  Rec_no INTEGER DEFAULT 0,
  Keitou TEXT(255),
  RoomID INTEGER DEFAULT 0,
  Kisyu_no INTEGER DEFAULT 0,
  Keisiki TEXT(255),
  Tanka INTEGER DEFAULT 0
);
