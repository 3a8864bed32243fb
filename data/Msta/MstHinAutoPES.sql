-- Msta\MstHinAutoPES.mdb: plan groups, automatic part choice and display lists (group 1).
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE mesc (
  MainPN TEXT(255),
  Hinban TEXT(255)
);

CREATE TABLE mesc_office (
  KikiFlg_N INTEGER DEFAULT 0
);

CREATE TABLE tblDispVer (
  Ver TEXT(255),
  yymmdd TEXT(255)
);

CREATE TABLE tblHinAddEstimate (
  IPflg INTEGER DEFAULT 0,
  Hinban_Slave TEXT(255),
  GroupNo INTEGER DEFAULT 0,
  MainPN TEXT(255),
  FD INTEGER DEFAULT 0,
  Daisu INTEGER DEFAULT 0,
  Area INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  JointName TEXT(255),
  JointNameCNT TEXT(255),
  Floor TEXT(255),
  RoomName TEXT(255),
  Hinban_SW TEXT(255)
);

CREATE TABLE tblHinAuto (
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  RecNo INTEGER DEFAULT 0,
  -- The rule columns 3-17 that AutoHinbanNew (006) reads by position (3 and 4 are not read).
  KikiName TEXT(255),
  Bikou TEXT(255),
  PaQty INTEGER DEFAULT 0,
  AirIn_Out INTEGER DEFAULT 0,
  AirSend INTEGER DEFAULT 0,
  AirInNo INTEGER DEFAULT 0,
  AirInQty INTEGER DEFAULT 0,
  AirPaNo INTEGER DEFAULT 0,
  FuriAreaNo INTEGER DEFAULT 0,
  FuriAreaQ INTEGER DEFAULT 0,
  FuriPaNo INTEGER DEFAULT 0,
  MainPN TEXT(255),
  SubPN TEXT(255),
  AirInPN TEXT(255),
  mesc INTEGER DEFAULT 0
);

CREATE TABLE tblHinAutoControl (
  ButtonNo_1 INTEGER DEFAULT 0,
  ButtonNo_2 INTEGER DEFAULT 0,
  SA_Flg INTEGER DEFAULT 0,
  RA_Flg INTEGER DEFAULT 0,
  GroupNo INTEGER DEFAULT 0
);

CREATE TABLE tblHinDisplayList (
  GroupNo INTEGER DEFAULT 0,
  Node INTEGER DEFAULT 0,
  MainPN TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  KubunKigou TEXT(255),
  RecNo INTEGER DEFAULT 0,
  Hinban_Hood TEXT(255),
  Hinban_HoodFD TEXT(255),
  TypeFlg REAL DEFAULT 0,
  MESC INTEGER DEFAULT 0,
  NodeName TEXT(255),
  Method INTEGER DEFAULT 0,
  AddLen REAL DEFAULT 0,
  addPN TEXT(255),
  TypeName TEXT(255),
  SymbolName TEXT(255),
  Hinban_SW TEXT(255)
);

CREATE TABLE tblHinDisplayList_ND (
  Node INTEGER DEFAULT 0,
  GroupNo INTEGER DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  RecNo INTEGER DEFAULT 0,
  NodeName TEXT(255),
  HoodCtrl INTEGER DEFAULT 0,
  SW_ONOFF INTEGER DEFAULT 0,
  MainPN TEXT(255),
  mesc INTEGER DEFAULT 0
);

CREATE TABLE tblHinDuctList (
  GroupNo INTEGER DEFAULT 0,
  Code2 TEXT(255),
  mesc_ND INTEGER DEFAULT 0,
  mesc INTEGER DEFAULT 0
);

CREATE TABLE tblHinGroupName_ACHRate (
  GroupNo INTEGER DEFAULT 0,
  RecNo INTEGER DEFAULT 0,
  DuctFlg INTEGER DEFAULT 0,
  SetFlg INTEGER DEFAULT 0,
  GroupName TEXT(255),
  TugiteFlg TEXT(255),
  mesc INTEGER DEFAULT 0,
  Revision_flg INTEGER DEFAULT 0,
  Revision_ini INTEGER DEFAULT 0,
  Revision_id INTEGER DEFAULT 0,
  PipeSW INTEGER DEFAULT 0,
  QhiSW INTEGER DEFAULT 0,
  OtherSW INTEGER DEFAULT 0,
  legend_notch INTEGER DEFAULT 0,
  legend_fan INTEGER DEFAULT 0,
  legend_filterunit INTEGER DEFAULT 0,
  legend_grille INTEGER DEFAULT 0,
  legend_hood INTEGER DEFAULT 0,
  legend_branch INTEGER DEFAULT 0,
  legend_duct INTEGER DEFAULT 0,
  legend_switch INTEGER DEFAULT 0,
  KenzaiNote TEXT(255),
  RingFlg INTEGER DEFAULT 0,
  FLSleeve INTEGER DEFAULT 0,
  BCFD INTEGER DEFAULT 0,
  RingFlg_1 INTEGER DEFAULT 0,
  RingFlg_2 INTEGER DEFAULT 0,
  RingFlg_3 INTEGER DEFAULT 0,
  RingFlg_4 INTEGER DEFAULT 0,
  RingFlg_5 INTEGER DEFAULT 0,
  RingFlg_6 INTEGER DEFAULT 0,
  RingFlg_7 INTEGER DEFAULT 0,
  RingFlg_8 INTEGER DEFAULT 0,
  RingFlg_9 INTEGER DEFAULT 0,
  dc_chk INTEGER DEFAULT 0,
  SP_chk INTEGER DEFAULT 0,
  legend_HoodCLR INTEGER DEFAULT 0,
  legend_HoodCLR_PES INTEGER DEFAULT 0,
  UpdateDate TEXT(255),
  Important TEXT(255),
  HoodFlg TEXT(255),
  reset_hood INTEGER DEFAULT 0,
  IAQ_SW INTEGER DEFAULT 0,
  IAQ_SW10 TEXT(255),
  IAQ_SW20 TEXT(255),
  RC INTEGER DEFAULT 0,
  IC INTEGER DEFAULT 0,
  WpQ INTEGER DEFAULT 0,
  Prt_2_1st INTEGER DEFAULT 0,
  Prt_2_2nd INTEGER DEFAULT 0,
  Prt_2_3rd INTEGER DEFAULT 0,
  Prt_2_PQ24h INTEGER DEFAULT 0,
  Prt_2_PQlocal INTEGER DEFAULT 0,
  Stamp_rm_flg INTEGER DEFAULT 0,
  DuctColor_A TEXT(255),
  DuctColor_B TEXT(255),
  Prt_PES4 INTEGER DEFAULT 0,
  Prt_PES5 INTEGER DEFAULT 0,
  Prt_PES8 INTEGER DEFAULT 0,
  ACHRate INTEGER DEFAULT 0,
  TugiteFYVB INTEGER DEFAULT 0,
  TugiteAuto INTEGER DEFAULT 0,
  Mode TEXT(255)
);

CREATE TABLE tblHinHood (
  GroupNo INTEGER DEFAULT 0,
  FY_Hinban TEXT(255),
  FY_Hinban_FD TEXT(255),
  duct REAL DEFAULT 0,
  Zaisitu INTEGER DEFAULT 0,
  Keijyou INTEGER DEFAULT 0,
  Youto INTEGER DEFAULT 0,
  Wind INTEGER DEFAULT 0,
  VB_Hinban TEXT(255),
  Other_Hinban TEXT(255),
  VB_Hinban_FD TEXT(255),
  Other_Hinban_FD TEXT(255),
  Fuzoku_Garari INTEGER DEFAULT 0,
  Fuzoku_Musiami INTEGER DEFAULT 0,
  FY_Hinban_FD120 TEXT(255),
  VB_Hinban_FD120 TEXT(255),
  Other_Hinban_FD120 TEXT(255)
);

CREATE TABLE tblHinHoodControl (
  HoodDisp INTEGER DEFAULT 0,
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  QhiDisp INTEGER DEFAULT 0,
  HoodDisp_V INTEGER DEFAULT 0,
  HiLo INTEGER DEFAULT 0,
  AirInType INTEGER DEFAULT 0,
  AirInHiLo INTEGER DEFAULT 0,
  SWC INTEGER DEFAULT 0,
  SW INTEGER DEFAULT 0,
  QhiDisp_V INTEGER DEFAULT 0,
  NetDisp INTEGER DEFAULT 0,
  HiLoDisp INTEGER DEFAULT 0,
  AirInDisp INTEGER DEFAULT 0,
  AirInDispN INTEGER DEFAULT 0,
  AirInDispF INTEGER DEFAULT 0,
  SlitDisp INTEGER DEFAULT 0,
  VBDisp INTEGER DEFAULT 0,
  QhiType INTEGER DEFAULT 0
);

CREATE TABLE tblHinHoodControl_EA_D (
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  FD INTEGER DEFAULT 0,
  Zai INTEGER DEFAULT 0,
  Shape INTEGER DEFAULT 0,
  Use INTEGER DEFAULT 0,
  Garari INTEGER DEFAULT 0,
  Ami INTEGER DEFAULT 0,
  VB INTEGER DEFAULT 0,
  Iro TEXT(255)
);

CREATE TABLE tblHinHoodControl_EA_V (
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  FD INTEGER DEFAULT 0,
  Zai INTEGER DEFAULT 0,
  Shape INTEGER DEFAULT 0,
  Use INTEGER DEFAULT 0,
  Garari INTEGER DEFAULT 0,
  Ami INTEGER DEFAULT 0,
  VB INTEGER DEFAULT 0,
  Iro TEXT(255)
);

CREATE TABLE tblHinHoodControl_OA_D (
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  FD INTEGER DEFAULT 0,
  Zai INTEGER DEFAULT 0,
  Shape INTEGER DEFAULT 0,
  Use INTEGER DEFAULT 0,
  Garari INTEGER DEFAULT 0,
  Ami INTEGER DEFAULT 0,
  VB INTEGER DEFAULT 0,
  Iro TEXT(255)
);

CREATE TABLE tblHinHoodControl_OA_V (
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  FD INTEGER DEFAULT 0,
  Zai INTEGER DEFAULT 0,
  Shape INTEGER DEFAULT 0,
  Use INTEGER DEFAULT 0,
  Garari INTEGER DEFAULT 0,
  Ami INTEGER DEFAULT 0,
  VB INTEGER DEFAULT 0,
  Iro TEXT(255)
);

CREATE TABLE tblHinHoodControl_Qhi_D (
  QhiType INTEGER DEFAULT 0,
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  QhiHiLo INTEGER DEFAULT 0,
  QhiFD INTEGER DEFAULT 0,
  QhiZai INTEGER DEFAULT 0,
  QhiShape INTEGER DEFAULT 0,
  VB INTEGER DEFAULT 0,
  Iro TEXT(255)
);

CREATE TABLE tblHinHoodControl_Qhi_V (
  QhiType INTEGER DEFAULT 0,
  GroupNo INTEGER DEFAULT 0,
  ButtonNo INTEGER DEFAULT 0,
  QhiHiLo INTEGER DEFAULT 0,
  QhiFD INTEGER DEFAULT 0,
  QhiZai INTEGER DEFAULT 0,
  QhiShape INTEGER DEFAULT 0,
  VB INTEGER DEFAULT 0,
  Iro TEXT(255)
);

CREATE TABLE tblHinSP_Check (
  GroupNo INTEGER DEFAULT 0,
  MainPN TEXT(255),
  wind TEXT(255),
  Hz INTEGER DEFAULT 0,
  n1_Min INTEGER DEFAULT 0,
  n1_Max INTEGER DEFAULT 0,
  n2_Min INTEGER DEFAULT 0,
  n2_Max INTEGER DEFAULT 0,
  n3_Min INTEGER DEFAULT 0,
  n3_Max INTEGER DEFAULT 0,
  n4_Min INTEGER DEFAULT 0,
  n4_Max INTEGER DEFAULT 0,
  n5_Min INTEGER DEFAULT 0,
  n5_Max INTEGER DEFAULT 0,
  n6_Min INTEGER DEFAULT 0,
  n6_Max INTEGER DEFAULT 0,
  n7_Min INTEGER DEFAULT 0,
  n7_Max INTEGER DEFAULT 0,
  n8_Min INTEGER DEFAULT 0,
  n8_Max INTEGER DEFAULT 0,
  n9_Min INTEGER DEFAULT 0,
  n9_Max INTEGER DEFAULT 0,
  n10_Min INTEGER DEFAULT 0,
  n10_Max INTEGER DEFAULT 0,
  n11_Min INTEGER DEFAULT 0,
  n11_Max INTEGER DEFAULT 0,
  n12_Min INTEGER DEFAULT 0,
  n12_Max INTEGER DEFAULT 0,
  n13_Min INTEGER DEFAULT 0,
  n13_Max INTEGER DEFAULT 0,
  n14_Min INTEGER DEFAULT 0,
  n14_Max INTEGER DEFAULT 0,
  n15_Min INTEGER DEFAULT 0,
  n15_Max INTEGER DEFAULT 0,
  n16_Min INTEGER DEFAULT 0,
  n16_Max INTEGER DEFAULT 0
);

-- Master version and the plan group 1 settings (TugiteFlg names the group's flag column in MstHinE's tbl_Tugite; ACHRate,
-- the margin on the needed air changes that the 判定 takes above 1: none).
INSERT INTO tblDispVer (Ver, yymmdd) VALUES ('3.10', '2024/04/01');
INSERT INTO tblHinGroupName_ACHRate (GroupNo, RecNo, GroupName, SetFlg, UpdateDate, Important, DuctFlg, TugiteFlg, Revision_flg, Revision_ini, Revision_id, ACHRate)
  VALUES (1, 1, 'PES標準', 0, '2024/04/01', '', 1, 'Flg_PES', 0, 1, 1, 1);

-- Duct length rules of the plan groups (021 lists group 1 from here; A0 and A1 at Code 900, where getDuctMethod looks them up).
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
-- 006: plan パイプファン24 (GroupNo 1, ButtonNo 22) selects VF-100A for every living room (RoomTypeID 1) of the area;
-- the 品番情報 type list (Node 1, constant ventilation).
INSERT INTO tblHinAuto (GroupNo, ButtonNo, RecNo, KikiName, Bikou, PaQty, AirIn_Out, AirSend, AirInNo, AirInQty, AirPaNo, FuriAreaNo, FuriAreaQ, FuriPaNo, MainPN, SubPN, AirInPN, mesc)
  VALUES (1, 22, 1, '居室排気', '', 1, 0, 0, 0, 0, 0, 0, 0, 0, 'VF-100A', '', '', 0);
INSERT INTO tblHinDisplayList_ND (Node, GroupNo, KikiFlg_N, RecNo, NodeName, HoodCtrl, SW_ONOFF, MainPN, mesc) VALUES (1, 1, 10201, 1, '天井換気扇', 0, 1, 'VF-100A', 0);
-- 006: the types of 006's duct-button units (MstHinE: Q-hi 30001, natural-supply ceiling inlet 120201, duct fan 10301, central fan 80001).
INSERT INTO tblHinDisplayList_ND (Node, GroupNo, KikiFlg_N, RecNo, NodeName, HoodCtrl, SW_ONOFF, MainPN, mesc) VALUES
  (1, 1, 30001, 2, 'Ｑ－ｈｉ', 0, 0, 'FY-QH01', 0), (1, 1, 120201, 3, '自然給気口(天井)', 0, 0, 'FY-GK01', 0), (1, 1, 10301, 4, 'ダクト用換気扇', 0, 0, 'FV-S301', 0), (1, 1, 80001, 5, 'セントラルファン', 0, 0, 'FY-CF01', 0);
-- 006: the 品番情報 type list of a local row (Node 2, 局所換気): 天井換気扇, the local fan VF-150B and the units Node 1
-- lists with it (VF-100A, KF-100H).
INSERT INTO tblHinDisplayList_ND (Node, GroupNo, KikiFlg_N, RecNo, NodeName, HoodCtrl, SW_ONOFF, MainPN, mesc) VALUES
  (2, 1, 10201, 1, '天井換気扇', 0, 1, 'VF-150B', 0), (2, 1, 10201, 1, '天井換気扇', 0, 1, 'VF-100A', 0), (2, 1, 10201, 1, '天井換気扇', 0, 1, 'KF-100H', 0);
-- 007: the duct kinds group 1 may use (設定ダクト種類).
INSERT INTO tblHinDuctList (GroupNo, Code2, mesc_ND, mesc) VALUES (1, 'A0', 0, 0);
INSERT INTO tblHinDuctList (GroupNo, Code2, mesc_ND, mesc) VALUES (1, 'W0', 0, 0);
INSERT INTO tblHinDuctList (GroupNo, Code2, mesc_ND, mesc) VALUES (1, 'N1', 0, 0);
-- 007: the symbol palette of group 1 (a ceiling fan, a grille and a 100φ duct), and the IAQ switch texts it reads.
INSERT INTO tblHinDisplayList (GroupNo, Node, MainPN, KikiFlg_N, KubunKigou, RecNo, TypeFlg, MESC, NodeName, TypeName, SymbolName)
  VALUES (1, 1, 'VF-100J', 10201, 'D', 1, 1, 0, '換気扇', '天井換気扇', 'MainUnit');
INSERT INTO tblHinDisplayList (GroupNo, Node, MainPN, KikiFlg_N, KubunKigou, RecNo, TypeFlg, MESC, NodeName, TypeName, SymbolName)
  VALUES (1, 2, 'GR-100W', 0, 'A', 1, 2, 0, 'グリル', '丸形グリル', 'AirIn');
INSERT INTO tblHinDisplayList (GroupNo, Node, MainPN, KikiFlg_N, KubunKigou, RecNo, TypeFlg, MESC, NodeName, TypeName, SymbolName)
  VALUES (1, 3, '', 0, 'R', 1, 100, 0, 'ダクト', 'ダクト100φ', 'Duct100');
-- 007: a VHS box (X) and a kitchen hood (h) in the palette of group 1; MainPN '' lists the parts of the kind (tbl_grille_VHS/KITCHEN KikiFlg_N 0).
INSERT INTO tblHinDisplayList (GroupNo, Node, MainPN, KikiFlg_N, KubunKigou, RecNo, TypeFlg, MESC, NodeName, TypeName, SymbolName)
  VALUES (1, 4, '', 0, 'X', 1, 3, 0, 'ボックス', 'VHSボックス', 'AirInVHS'), (1, 5, '', 0, 'h', 1, 4, 0, 'フード', 'キッチンフード', 'AirInKitch');
-- 007: a Y branch (B: tbl_branchY_V rows of KikiFlg_N 0) and the fan with a colour choice (VF-100A, type 2) at the palette's end.
INSERT INTO tblHinDisplayList (GroupNo, Node, MainPN, KikiFlg_N, KubunKigou, RecNo, TypeFlg, MESC, NodeName, TypeName, SymbolName)
  VALUES (1, 6, '', 0, 'B', 1, 1, 0, '分岐', 'Y分岐', 'YKan'), (1, 7, 'VF-100A', 10201, 'D', 1, 2, 0, 'カラー換気扇', '天井換気扇(色選択)', 'MainUnit');
-- 007: the Q-hi FY-QH01 (type 23, the Q-hi kind: 品番決定 lists it from tbl_Hontai, its dialog is frmPropD_QC) at the palette's end.
INSERT INTO tblHinDisplayList (GroupNo, Node, MainPN, KikiFlg_N, KubunKigou, RecNo, TypeFlg, MESC, NodeName, TypeName, SymbolName)
  VALUES (1, 8, 'FY-QH01', 30001, 'D', 1, 23, 0, 'Ｑ－ｈｉ', 'Ｑ－ｈｉ', 'SymbolFanQC');
UPDATE tblHinGroupName_ACHRate SET IAQ_SW10 = '', IAQ_SW20 = '' WHERE IAQ_SW10 IS NULL;
-- 006: plan パイプファン24 shows the outdoor hood conditions (switch settings as without the row); the exhaust-side
-- 100φ hoods of the main grid (Wind 1), standard and stainless; the fan with a hood listed with 天井換気扇.
INSERT INTO tblHinHoodControl (HoodDisp, GroupNo, ButtonNo, HoodDisp_V, SW, SWC) VALUES (1, 1, 22, 1, 0, 0);
INSERT INTO tblHinDisplayList_ND (Node, GroupNo, KikiFlg_N, RecNo, NodeName, HoodCtrl, SW_ONOFF, MainPN, mesc) VALUES (1, 1, 10201, 1, '天井換気扇', 0, 1, 'KF-100H', 0);
INSERT INTO tblHinHood (GroupNo, FY_Hinban, duct, Zaisitu, Keijyou, Youto, Wind, Fuzoku_Garari, Fuzoku_Musiami) VALUES
  (1, 'FY-HD100', 100, 0, 0, 0, 1, 0, 0), (1, 'FY-HD100S', 100, 1, 0, 0, 1, 0, 0);
-- 006: the same hoods on the supply side (Wind 0) and for local units (supply 3, exhaust 4), as 機器の選定条件設定 and
-- the hood choice read them.
INSERT INTO tblHinHood (GroupNo, FY_Hinban, duct, Zaisitu, Keijyou, Youto, Wind, Fuzoku_Garari, Fuzoku_Musiami) VALUES
  (1, 'FY-HD100', 100, 0, 0, 0, 0, 0, 0), (1, 'FY-HD100S', 100, 1, 0, 0, 0, 0, 0), (1, 'FY-HD100', 100, 0, 0, 0, 3, 0, 0),
  (1, 'FY-HD100S', 100, 1, 0, 0, 3, 0, 0), (1, 'FY-HD100', 100, 0, 0, 0, 4, 0, 0), (1, 'FY-HD100S', 100, 1, 0, 0, 4, 0, 0);
