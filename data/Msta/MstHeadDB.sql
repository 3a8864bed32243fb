-- Msta\MstHeadDB.mdb: estimate heading, form and remark settings.
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE tbl_Bikou (
  Pat_No INTEGER DEFAULT 0,
  RecNo REAL DEFAULT 0,
  Bikou TEXT(255),
  ColorCodeName TEXT(255),
  Font_Style INTEGER DEFAULT 0
);

CREATE TABLE tbl_Bikou_Org (
  Pat_No INTEGER DEFAULT 0,
  RecNo INTEGER DEFAULT 0,
  Bikou TEXT(255),
  ColorCodeName TEXT(255),
  Font_Style INTEGER DEFAULT 0
);

CREATE TABLE tbl_FORM (
  Form_Ptn INTEGER DEFAULT 0,
  Kaisya_Code TEXT(255),
  Nouki_Sw INTEGER DEFAULT 0,
  Select_Pat_No INTEGER DEFAULT 0
);
-- The one row (Form_Ptn 0) that 017's 登録 updates: no company yet, first cover option, remark pattern 1.
INSERT INTO tbl_FORM (Form_Ptn, Kaisya_Code, Nouki_Sw, Select_Pat_No) VALUES (0, '', 0, 1);

CREATE TABLE tbl_Head (
  RecNo INTEGER DEFAULT 0,
  BASHO_0 TEXT(255),
  BASHO_1 TEXT(255),
  UNCHIN_0 TEXT(255),
  UNCHIN_1 TEXT(255),
  KIGEN INTEGER DEFAULT 0,
  JOKEN_0 TEXT(255),
  JOKEN_1 TEXT(255)
);
