-- Msta\SpecDB.mdb: specification sheet settings (copied to User by 013/016/021).
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE tbl_PAC_Order_BuzaiCode_30 (
  SyuCode TEXT(255),
  Order_No INTEGER DEFAULT 0
);

CREATE TABLE tbl_Spec_30 (
  Hinban TEXT(255),
  Zyuryo REAL DEFAULT 0,
  Size_H INTEGER DEFAULT 0,
  Size_W INTEGER DEFAULT 0,
  Size_D INTEGER DEFAULT 0
);

CREATE TABLE tbl_SpecSet (
  GroupNo INTEGER DEFAULT 0,
  RecNo INTEGER DEFAULT 0,
  Field_Name TEXT(255),
  Mitu_Sw INTEGER DEFAULT 0,
  DispNo INTEGER DEFAULT 0,
  Disp_Sw INTEGER DEFAULT 0,
  Kiki_Sw INTEGER DEFAULT 0,
  Hz_Flg INTEGER DEFAULT 0,
  KoumokuName TEXT(255),
  Tan_Name TEXT(255),
  Spec_No INTEGER DEFAULT 0,
  Spec_Field TEXT(255),
  DispForm TEXT(255)
);
