-- Msta\MstHinE.mdb: the master part database (parts, prices, fan curves and fittings).
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE CodeIndex (
  Code1 TEXT(255),
  RecNo INTEGER DEFAULT 0,
  Name TEXT(255),
  MESC INTEGER DEFAULT 0
);

CREATE TABLE CodeIndexD (
  RecNo INTEGER DEFAULT 0,
  Code1 TEXT(255),
  MESC INTEGER DEFAULT 0,
  Code2 TEXT(255),
  Name TEXT(255)
);

CREATE TABLE MstHin0New (
  Hinban TEXT(255),
  MainPN TEXT(255),
  Tanka1 INTEGER DEFAULT 0,
  Tanka2 INTEGER DEFAULT 0,
  TDate1 TEXT(255),
  TDate2 TEXT(255),
  TDate3 TEXT(255),
  Hinmei TEXT(255),
  Tanka3 INTEGER DEFAULT 0,
  NoEstimate INTEGER DEFAULT 0,
  OEM_Kbn TEXT(255),
  PicFile TEXT(255),
  ReleaseDate TEXT(255),
  separately TEXT(255),
  Hinmei_L TEXT(255),
  KikiSheetFlg INTEGER DEFAULT 0,
  Check_stock TEXT(255),
  ProduceEnd TEXT(255),
  flg_stock INTEGER DEFAULT 0,
  NoHinban INTEGER DEFAULT 0,
  Hinban_P TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  addPN TEXT(255),
  MainPN_D TEXT(255),
  D_Name TEXT(255),
  D_Data INTEGER DEFAULT 0,
  Zumen INTEGER DEFAULT 0
);

CREATE TABLE MstHinQ9 (
  Hinban TEXT(255),
  Qbase REAL DEFAULT 0
);

CREATE TABLE MstHinS0New (
  MainPN TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  Kokei INTEGER DEFAULT 0,
  HDType TEXT(255),
  CRType INTEGER DEFAULT 0,
  LVType TEXT(255),
  CRName TEXT(255),
  GHinban TEXT(255),
  LVMainPN TEXT(255),
  GHinban_INI TEXT(255),
  wind INTEGER DEFAULT 0,
  GNum INTEGER DEFAULT 0,
  HDNum INTEGER DEFAULT 0,
  SWType TEXT(255),
  SWNum INTEGER DEFAULT 0,
  SWHinban TEXT(255),
  HDHinban TEXT(255),
  grille INTEGER DEFAULT 0,
  Flg_Jouji INTEGER DEFAULT 0,
  SWCHinban TEXT(255),
  T1 INTEGER DEFAULT 0,
  T2 INTEGER DEFAULT 0,
  T3 INTEGER DEFAULT 0,
  HDHinbanFD TEXT(255),
  PName1 TEXT(255),
  PName2 TEXT(255),
  PName3 TEXT(255)
);

CREATE TABLE MstHinS1 (
  Hinban TEXT(255)
);

CREATE TABLE MstHinS10 (
  MIN_KikiFlg_N INTEGER DEFAULT 0,
  MAX_KikiFlg_N INTEGER DEFAULT 0
);

CREATE TABLE MstHinS11 (
  MIN_KikiFlg_N INTEGER DEFAULT 0,
  MAX_KikiFlg_N INTEGER DEFAULT 0
);

CREATE TABLE MstHinS12 (
  SW_Hinban TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  Comment TEXT(255)
);

CREATE TABLE MstHinS14 (
  Old_Hinban TEXT(255),
  New_Hinban TEXT(255)
);

CREATE TABLE MstHinS15 (
  UP_KikiFlg_N INTEGER DEFAULT 0,
  DOWN_KikiFlg_N INTEGER DEFAULT 0,
  Comment TEXT(255),
  FLG_Output_Sheet INTEGER DEFAULT 0,
  UP_TablePosition INTEGER DEFAULT 0,
  DOWN_TablePosition INTEGER DEFAULT 0
);

CREATE TABLE MstHinS16 (
  ODU_Hinban TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  Comment TEXT(255)
);

CREATE TABLE MstHinS17 (
  KikiFlg_N INTEGER DEFAULT 0,
  Q9 INTEGER DEFAULT 0,
  Q1 INTEGER DEFAULT 0,
  Q0 INTEGER DEFAULT 0,
  Q90 INTEGER DEFAULT 0
);

CREATE TABLE MstHinS18 (
  KikiFlg_N INTEGER DEFAULT 0,
  EquivalentLength INTEGER DEFAULT 0
);
-- 011: the kinds whose 24h P-Q sheet is worked out on an equivalent length (m): the seeded ceiling fans (VF-100A's
-- KikiFlg_N 1, VF-100J's 10201), at the 10 m the programs give a fan's duct.
INSERT INTO MstHinS18 (KikiFlg_N, EquivalentLength) VALUES (1, 10), (10201, 10);

CREATE TABLE MstHinS19 (
  Hinban TEXT(255),
  conect INTEGER DEFAULT 0,
  C0 INTEGER DEFAULT 0,
  C1 INTEGER DEFAULT 0,
  C2 INTEGER DEFAULT 0,
  C3 INTEGER DEFAULT 0,
  C4 INTEGER DEFAULT 0,
  C5 INTEGER DEFAULT 0,
  C6 INTEGER DEFAULT 0,
  C7 INTEGER DEFAULT 0,
  SA_zeta REAL DEFAULT 0
);

CREATE TABLE MstHinS1New (
  MainPN TEXT(255),
  Length_flg INTEGER DEFAULT 0,
  MainPN_HD TEXT(255),
  Q1_RA50 REAL, Q1_EV50 REAL, Q1_SA50 REAL,
  Q2_RA50 REAL, Q2_EV50 REAL, Q2_SA50 REAL,
  Q3_RA50 REAL, Q3_EV50 REAL, Q3_SA50 REAL,
  Q4_RA50 REAL, Q4_EV50 REAL, Q4_SA50 REAL,
  Q5_RA50 REAL, Q5_EV50 REAL, Q5_SA50 REAL,
  Q6_RA50 REAL, Q6_EV50 REAL, Q6_SA50 REAL,
  Q7_RA50 REAL, Q7_EV50 REAL, Q7_SA50 REAL,
  Q8_RA50 REAL, Q8_EV50 REAL, Q8_SA50 REAL,
  Q9_RA50 REAL, Q9_EV50 REAL, Q9_SA50 REAL,
  Q10_RA50 REAL, Q10_EV50 REAL, Q10_SA50 REAL,
  Q11_RA50 REAL, Q11_EV50 REAL, Q11_SA50 REAL,
  Q12_RA50 REAL, Q12_EV50 REAL, Q12_SA50 REAL,
  Q13_RA50 REAL, Q13_EV50 REAL, Q13_SA50 REAL,
  Q14_RA50 REAL, Q14_EV50 REAL, Q14_SA50 REAL,
  Q15_RA50 REAL, Q15_EV50 REAL, Q15_SA50 REAL,
  Q16_RA50 REAL, Q16_EV50 REAL, Q16_SA50 REAL,
  Q1_RA60 REAL, Q1_EV60 REAL, Q1_SA60 REAL,
  Q2_RA60 REAL, Q2_EV60 REAL, Q2_SA60 REAL,
  Q3_RA60 REAL, Q3_EV60 REAL, Q3_SA60 REAL,
  Q4_RA60 REAL, Q4_EV60 REAL, Q4_SA60 REAL,
  Q5_RA60 REAL, Q5_EV60 REAL, Q5_SA60 REAL,
  Q6_RA60 REAL, Q6_EV60 REAL, Q6_SA60 REAL,
  Q7_RA60 REAL, Q7_EV60 REAL, Q7_SA60 REAL,
  Q8_RA60 REAL, Q8_EV60 REAL, Q8_SA60 REAL,
  Q9_RA60 REAL, Q9_EV60 REAL, Q9_SA60 REAL,
  Q10_RA60 REAL, Q10_EV60 REAL, Q10_SA60 REAL,
  Q11_RA60 REAL, Q11_EV60 REAL, Q11_SA60 REAL,
  Q12_RA60 REAL, Q12_EV60 REAL, Q12_SA60 REAL,
  Q13_RA60 REAL, Q13_EV60 REAL, Q13_SA60 REAL,
  Q14_RA60 REAL, Q14_EV60 REAL, Q14_SA60 REAL,
  Q15_RA60 REAL, Q15_EV60 REAL, Q15_SA60 REAL,
  Q16_RA60 REAL, Q16_EV60 REAL, Q16_SA60 REAL
);

CREATE TABLE MstHinS20 (
  MAX_a_SA REAL DEFAULT 0,
  MAX_a_RA REAL DEFAULT 0
);

CREATE TABLE MstHinS22 (
  Code2_K TEXT(255),
  Code2_K_Name TEXT(255),
  Code2_J_Name TEXT(255),
  Code2_J INTEGER DEFAULT 0
);

CREATE TABLE MstHinS23 (
  KikiFlg_N INTEGER DEFAULT 0
);

CREATE TABLE MstHinS2L (
  HDType TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0
);

CREATE TABLE MstHinS3L (
  SWHinban TEXT(255),
  SWType TEXT(255),
  cover_flg INTEGER DEFAULT 0
);

CREATE TABLE MstHinS4 (
  LVHinban TEXT(255),
  LVMainPN TEXT(255)
);

CREATE TABLE MstHinS4LNew (
  LVType TEXT(255),
  Hinban TEXT(255)
);

CREATE TABLE MstHinS5 (
  EffectK50 REAL DEFAULT 0,
  EffectK60 REAL DEFAULT 0,
  MainPN TEXT(255),
  LVMainPN TEXT(255)
);

CREATE TABLE MstHinS7 (
  CRType TEXT(255),
  CRMainPN TEXT(255),
  CRName TEXT(255)
);

CREATE TABLE MstHinS8 (
  MainPN TEXT(255),
  notch INTEGER DEFAULT 0,
  EffectK50 REAL DEFAULT 0,
  EffectK60 REAL DEFAULT 0
);

CREATE TABLE MstHinSPEC (
  MainPN TEXT(255),
  notch INTEGER DEFAULT 0,
  PowerConsumption50 INTEGER DEFAULT 0,
  PowerConsumption60 INTEGER DEFAULT 0,
  wind INTEGER DEFAULT 0,
  grille INTEGER DEFAULT 0,
  SensibleHeat50 REAL DEFAULT 0,
  SensibleHeat60 REAL DEFAULT 0
);
-- The power draw (W) per notch of the seeded fans, by MainPN_D, the side (wind: SA for a supply unit, else EA, as
-- GetPow_MstHinSPEC asks) and the grille count of their tbl_Hontai row (0 without one); the Q-hi's sensible heat
-- exchange efficiency (%).
INSERT INTO MstHinSPEC (MainPN, notch, PowerConsumption50, PowerConsumption60, wind, grille, SensibleHeat50, SensibleHeat60) VALUES
  ('VF-100A', 1, 15, 18, 'EA', 1, 0, 0), ('VF-100A', 2, 9, 11, 'EA', 1, 0, 0),
  ('VF-100J', 1, 15, 18, 'EA', 1, 0, 0), ('VF-100J', 2, 9, 11, 'EA', 1, 0, 0),
  ('VF-150B', 1, 22, 26, 'EA', 1, 0, 0), ('VF-150B', 2, 14, 17, 'EA', 1, 0, 0),
  ('FY-CF01', 1, 20, 24, 'EA', 0, 0, 0), ('FY-CF01', 2, 12, 15, 'EA', 0, 0, 0),
  ('KF-100H', 1, 12, 14, 'EA', 0, 0, 0), ('FV-S301', 1, 18, 21, 'EA', 0, 0, 0),
  ('FY-QH01', 1, 30, 34, 'EA', 0, 70, 70), ('AC-250', 1, 40, 45, 'SA', 1, 0, 0);

CREATE TABLE tbl_AirDensity (
  Code TEXT(255),
  Set_Value INTEGER DEFAULT 0,
  Kokei INTEGER DEFAULT 0,
  zetaEA REAL DEFAULT 0,
  zetaOA REAL DEFAULT 0,
  zetaRA REAL DEFAULT 0,
  zetaSA REAL DEFAULT 0,
  grille INTEGER DEFAULT 0,
  Hinban TEXT(255),
  RA_Max INTEGER DEFAULT 0,
  notch INTEGER DEFAULT 0,
  notchtype TEXT(255)
);

CREATE TABLE tbl_branchY_V (
  PN_branchY TEXT(255),
  duct REAL DEFAULT 0,
  connect INTEGER DEFAULT 0,
  Code INTEGER DEFAULT 0,
  duct1 REAL DEFAULT 0,
  duct2 REAL DEFAULT 0,
  zetaRA REAL DEFAULT 0,
  duct3 REAL DEFAULT 0,
  zetaSA REAL DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  Comment TEXT(255)
);

CREATE TABLE tbl_Buzai_20 (
  Hinban TEXT(255),
  SyuCode TEXT(255),
  Bu_Hinban TEXT(255),
  SyuCode2 TEXT(255),
  Bu_Flg INTEGER DEFAULT 0,
  Bu_Num INTEGER DEFAULT 0
);

CREATE TABLE tbl_Buzai_30 (
  Bu_Hinban TEXT(255),
  SyuCode TEXT(255),
  SyuCode2 TEXT(255),
  Hinban TEXT(255),
  Bu_Flg INTEGER DEFAULT 0,
  Bu_Num INTEGER DEFAULT 0
);

CREATE TABLE tbl_chamber (
  PN_chamber TEXT(255),
  duct REAL DEFAULT 0,
  Shape INTEGER DEFAULT 0,
  zetaSA7 REAL DEFAULT 0,
  zetaRA7 REAL DEFAULT 0,
  zetaSA6 REAL DEFAULT 0,
  zetaRA6 REAL DEFAULT 0,
  zetaSA5 REAL DEFAULT 0,
  zetaRA5 REAL DEFAULT 0,
  zetaSA4 REAL DEFAULT 0,
  zetaRA4 REAL DEFAULT 0,
  zetaRA2 REAL DEFAULT 0,
  zetaRA3 REAL DEFAULT 0,
  zetaSA2 REAL DEFAULT 0,
  zetaSA3 REAL DEFAULT 0,
  state TEXT(255),
  oem TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  Comment TEXT(255)
);

CREATE TABLE tbl_Code_30 (
  RecNo INTEGER DEFAULT 0,
  Code1 TEXT(255),
  Code3 TEXT(255)
);

CREATE TABLE tbl_damper (
  duct REAL DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  PN_Damper TEXT(255),
  PN_Tugite TEXT(255),
  opt TEXT(255),
  zeta REAL DEFAULT 0,
  countFlg INTEGER DEFAULT 0,
  NoList INTEGER DEFAULT 0,
  symbol_Type INTEGER DEFAULT 0
);

CREATE TABLE tbl_damper_CD (
  KikiFlg_N INTEGER DEFAULT 0,
  Threshold INTEGER DEFAULT 0,
  Low REAL DEFAULT 0,
  High REAL DEFAULT 0
);

CREATE TABLE tbl_damper_VDFD (
  KikiFlg_N INTEGER DEFAULT 0,
  round_zeta REAL DEFAULT 0,
  [200] REAL DEFAULT 0,
  [350] REAL DEFAULT 0,
  [400] REAL DEFAULT 0,
  [500] REAL DEFAULT 0,
  [700] REAL DEFAULT 0
);

CREATE TABLE tbl_Dev (
  Hinban TEXT(255),
  DevMin REAL DEFAULT 0,
  Duct1 REAL DEFAULT 0,
  Duct2 REAL DEFAULT 0,
  Duct3 REAL DEFAULT 0,
  Duct4 REAL DEFAULT 0,
  Duct5 REAL DEFAULT 0,
  Duct6 REAL DEFAULT 0,
  Duct7 REAL DEFAULT 0,
  Duct8 REAL DEFAULT 0,
  Duct9 REAL DEFAULT 0,
  Dev1 INTEGER DEFAULT 0,
  Dev2 INTEGER DEFAULT 0,
  Dev3 INTEGER DEFAULT 0,
  Dev4 INTEGER DEFAULT 0,
  Dev5 INTEGER DEFAULT 0,
  Dev6 INTEGER DEFAULT 0,
  Dev7 INTEGER DEFAULT 0,
  Dev8 INTEGER DEFAULT 0,
  Dev9 INTEGER DEFAULT 0
);

CREATE TABLE tbl_Dev51 (
  MainPN_D TEXT(255),
  Hz INTEGER DEFAULT 0,
  K_Cnt INTEGER DEFAULT 0,
  notch INTEGER DEFAULT 0,
  QD REAL DEFAULT 0,
  QK1 REAL DEFAULT 0,
  QK2 REAL DEFAULT 0,
  Q_Total REAL DEFAULT 0
);

CREATE TABLE tbl_Dev52T (
  Pr_30 INTEGER DEFAULT 0,
  Hinban TEXT(255),
  Hz INTEGER DEFAULT 0,
  A_Cnt INTEGER DEFAULT 0,
  H_Cnt INTEGER DEFAULT 0,
  QT1 INTEGER DEFAULT 0,
  QT2 INTEGER DEFAULT 0,
  QD REAL DEFAULT 0,
  Q_Total REAL DEFAULT 0
);

CREATE TABLE tbl_Dev53T (
  Pr_30 INTEGER DEFAULT 0,
  Q_Total REAL DEFAULT 0,
  Hinban TEXT(255),
  Hz INTEGER DEFAULT 0,
  A_Cnt INTEGER DEFAULT 0,
  H_Cnt INTEGER DEFAULT 0,
  notch INTEGER DEFAULT 0,
  QT1 INTEGER DEFAULT 0,
  QT2 INTEGER DEFAULT 0,
  QD REAL DEFAULT 0
);

CREATE TABLE tbl_duct (
  Syu TEXT(255),
  zeta3 REAL DEFAULT 0,
  duct REAL DEFAULT 0,
  lambda REAL DEFAULT 0,
  zeta1 REAL DEFAULT 0,
  zeta2 REAL DEFAULT 0,
  PriceCheck INTEGER DEFAULT 0
);

CREATE TABLE tbl_Elbow (
  Hinban_Elbow TEXT(255),
  zetaRA REAL DEFAULT 0,
  zetaSA REAL DEFAULT 0,
  ElbowList INTEGER DEFAULT 0,
  duct REAL DEFAULT 0
);

-- Fields in the order the P-Q readers take them by position (GetPqPointSpline: 2/3 filters, 5 notch, 7 read as a
-- number, 8 Q or P, 9 point count, 10-59 the points d1..d50 (018 reads them by name), 60 the damper minimum).
CREATE TABLE tbl_fan_pq (
  PN TEXT(255),
  SAEA TEXT(255),
  Filter1 TEXT(255) DEFAULT '',
  Filter2 TEXT(255) DEFAULT '',
  Hz INTEGER DEFAULT 0,
  notch INTEGER DEFAULT 0,
  grille INTEGER DEFAULT 0,
  notch2 INTEGER DEFAULT 0,
  QPa TEXT(255),
  data INTEGER DEFAULT 0,
  d1 REAL DEFAULT 0,
  d2 REAL DEFAULT 0,
  d3 REAL DEFAULT 0,
  d4 REAL DEFAULT 0,
  d5 REAL DEFAULT 0,
  d6 REAL DEFAULT 0,
  d7 REAL DEFAULT 0,
  d8 REAL DEFAULT 0,
  d9 REAL DEFAULT 0,
  d10 REAL DEFAULT 0,
  d11 REAL DEFAULT 0,
  d12 REAL DEFAULT 0,
  d13 REAL DEFAULT 0,
  d14 REAL DEFAULT 0,
  d15 REAL DEFAULT 0,
  d16 REAL DEFAULT 0,
  d17 REAL DEFAULT 0,
  d18 REAL DEFAULT 0,
  d19 REAL DEFAULT 0,
  d20 REAL DEFAULT 0,
  d21 REAL DEFAULT 0,
  d22 REAL DEFAULT 0,
  d23 REAL DEFAULT 0,
  d24 REAL DEFAULT 0,
  d25 REAL DEFAULT 0,
  d26 REAL DEFAULT 0,
  d27 REAL DEFAULT 0,
  d28 REAL DEFAULT 0,
  d29 REAL DEFAULT 0,
  d30 REAL DEFAULT 0,
  d31 REAL DEFAULT 0,
  d32 REAL DEFAULT 0,
  d33 REAL DEFAULT 0,
  d34 REAL DEFAULT 0,
  d35 REAL DEFAULT 0,
  d36 REAL DEFAULT 0,
  d37 REAL DEFAULT 0,
  d38 REAL DEFAULT 0,
  d39 REAL DEFAULT 0,
  d40 REAL DEFAULT 0,
  d41 REAL DEFAULT 0,
  d42 REAL DEFAULT 0,
  d43 REAL DEFAULT 0,
  d44 REAL DEFAULT 0,
  d45 REAL DEFAULT 0,
  d46 REAL DEFAULT 0,
  d47 REAL DEFAULT 0,
  d48 REAL DEFAULT 0,
  d49 REAL DEFAULT 0,
  d50 REAL DEFAULT 0,
  DC_MIN REAL DEFAULT 0
);

CREATE TABLE tbl_fan_pq_M (
  PN TEXT(255),
  SAEA INTEGER DEFAULT 0,
  data INTEGER DEFAULT 0,
  QPa TEXT(255)
);

CREATE TABLE tbl_filterCombHin (
  PN_filterunit TEXT(255),
  FilterCode TEXT(255),
  FilterHinban TEXT(255)
);

CREATE TABLE tbl_filterNOx (
  Hinban_filter TEXT(255),
  zeta REAL DEFAULT 0
);

CREATE TABLE tbl_filterunit (
  PN_filterunit TEXT(255),
  duct REAL DEFAULT 0,
  flg_filter TEXT(255),
  flg_Nox TEXT(255),
  DefoFlg INTEGER DEFAULT 0,
  zeta REAL DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  Comment TEXT(255)
);

CREATE TABLE tbl_grille_KITCHEN (
  Hinban TEXT(255),
  zetaRA REAL DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  width_A INTEGER DEFAULT 0,
  width_B INTEGER DEFAULT 0,
  width_C INTEGER DEFAULT 0,
  GF_Pa REAL DEFAULT 0,
  length_A INTEGER DEFAULT 0,
  length_B INTEGER DEFAULT 0,
  length_C INTEGER DEFAULT 0,
  Comment TEXT(255),
  zetaSA REAL DEFAULT 0
);

CREATE TABLE tbl_grille_V (
  Hinban_GR TEXT(255),
  zetaRA REAL DEFAULT 0,
  zetaSA REAL DEFAULT 0,
  duct REAL DEFAULT 0,
  Elbow_Flg INTEGER DEFAULT 0,
  Volume_Flg INTEGER DEFAULT 0,
  filter_Flg INTEGER DEFAULT 0,
  ElbowList INTEGER DEFAULT 0,
  Shape INTEGER DEFAULT 0,
  youto_Tenjo INTEGER DEFAULT 0,
  MainPN_GR TEXT(255),
  RingPlate INTEGER DEFAULT 0,
  MAX_Q REAL DEFAULT 0,
  MIN_Q REAL DEFAULT 0,
  youto_Yokusitu INTEGER DEFAULT 0,
  youto_Yuka INTEGER DEFAULT 0,
  youto_Kabe INTEGER DEFAULT 0,
  LVType TEXT(255),
  LVMainPN TEXT(255)
);

CREATE TABLE tbl_grille_VHS (
  Hinban TEXT(255),
  zetaSA REAL DEFAULT 0,
  zetaRA REAL DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  width INTEGER DEFAULT 0,
  length INTEGER DEFAULT 0,
  f INTEGER DEFAULT 0,
  Comment TEXT(255),
  youto_Tenjo INTEGER DEFAULT 0,
  youto_Kabe INTEGER DEFAULT 0
);

CREATE TABLE tbl_Hontai (
  MainPN TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  grille INTEGER DEFAULT 0,
  SizeD INTEGER DEFAULT 0,
  SizeW INTEGER DEFAULT 0,
  notch INTEGER DEFAULT 0,
  notchtype TEXT(255),
  RA_Max INTEGER DEFAULT 0,
  ceiling BIT DEFAULT 0,
  Bath_SizeW INTEGER DEFAULT 0,
  Bath_SizeD INTEGER DEFAULT 0,
  Flg_rotation INTEGER DEFAULT 0,
  RA1_SizeP INTEGER DEFAULT 0,
  SA_Max INTEGER DEFAULT 0,
  SA1_SizeP INTEGER DEFAULT 0,
  WC_EA_JYOUGEN REAL DEFAULT 0,
  EffectK50 REAL DEFAULT 0,
  EffectK60 REAL DEFAULT 0,
  SWType TEXT(255),
  Flg_Syuhasu INTEGER DEFAULT 0,
  Hinmei2 TEXT(255),
  dc INTEGER DEFAULT 0,
  Hinmei1 TEXT(255),
  DispQ_Jouji50 INTEGER DEFAULT 0,
  DispQ_Jouji60 INTEGER DEFAULT 0,
  DispQ_Kyokusyo50 INTEGER DEFAULT 0,
  DispQ_Kyokusyo60 INTEGER DEFAULT 0,
  OA1_SizeP INTEGER DEFAULT 0,
  EA1_SizeP INTEGER DEFAULT 0,
  OA1_rect_sizeW INTEGER DEFAULT 0,
  EA1_rect_sizeW INTEGER DEFAULT 0,
  Filter1 INTEGER DEFAULT 0,
  Filter2 TEXT(255),
  Flg_Jouji INTEGER DEFAULT 0,
  OA1_rect_sizeH INTEGER DEFAULT 0,
  EA1_rect_sizeH INTEGER DEFAULT 0,
  SWHinban TEXT(255),
  BR_Min INTEGER DEFAULT 0,
  BR_Max INTEGER DEFAULT 0
);

CREATE TABLE tbl_Hontai_PAC (
  Hinban TEXT(255),
  SizeW INTEGER DEFAULT 0,
  SizeD INTEGER DEFAULT 0,
  PAC_WIND INTEGER DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  Hinmei2 TEXT(255),
  Hinmei1 TEXT(255),
  Condit_50 REAL DEFAULT 0,
  Heat_50 REAL DEFAULT 0,
  Condit_60 REAL DEFAULT 0,
  Heat_60 REAL DEFAULT 0,
  SA_Min INTEGER DEFAULT 0,
  SA_Max INTEGER DEFAULT 0
);

CREATE TABLE tbl_hood (
  Hinban_H TEXT(255),
  duct REAL DEFAULT 0,
  zetaEA REAL DEFAULT 0,
  zetaOA REAL DEFAULT 0,
  Fuzoku_FD INTEGER DEFAULT 0,
  Zaisitu INTEGER DEFAULT 0,
  Keijyou INTEGER DEFAULT 0,
  Fuzoku_Musiami INTEGER DEFAULT 0,
  Youto INTEGER DEFAULT 0,
  Fuzoku_Garari INTEGER DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  VB INTEGER DEFAULT 0,
  Iro_Name TEXT(255),
  rect_size INTEGER DEFAULT 0,
  Comment TEXT(255),
  MIN_Q REAL DEFAULT 0,
  MAX_Q REAL DEFAULT 0,
  Iro TEXT(255)
);

CREATE TABLE tbl_Kousei_30 (
  Kousei TEXT(255),
  Flg INTEGER DEFAULT 0,
  Hinban TEXT(255),
  Daisu INTEGER DEFAULT 0,
  Code1 INTEGER DEFAULT 0,
  RecNo INTEGER DEFAULT 0,
  Code3 TEXT(255),
  Name TEXT(255)
);

CREATE TABLE tbl_notch (
  a1 TEXT(255),
  a2 TEXT(255),
  a3 TEXT(255),
  a4 TEXT(255),
  a5 TEXT(255),
  a6 TEXT(255),
  a7 TEXT(255),
  a8 TEXT(255),
  a9 TEXT(255),
  a10 TEXT(255),
  a11 TEXT(255),
  a12 TEXT(255),
  a13 TEXT(255),
  a14 TEXT(255),
  a15 TEXT(255),
  a16 TEXT(255),
  id INTEGER DEFAULT 0
);

CREATE TABLE tbl_NotchKyokusho (
  PN TEXT(255)
);

CREATE TABLE tbl_PAC_Order_Hinban (
  SyuCode TEXT(255),
  Hinban TEXT(255),
  Order_No INTEGER DEFAULT 0
);

CREATE TABLE tbl_PAC_Order_Subtotal (
  KikiFlg_N INTEGER DEFAULT 0,
  Order_No INTEGER DEFAULT 0
);

CREATE TABLE tbl_PQ_Comment (
  MainPN_D TEXT(255),
  idx INTEGER DEFAULT 0,
  Comment TEXT(255)
);

CREATE TABLE tbl_Price_Revision_Date (
  Revision_id INTEGER DEFAULT 0,
  EffectK50 REAL DEFAULT 0,
  EffectK60 REAL DEFAULT 0,
  Revision_Date DATETIME,
  SWHinban TEXT(255),
  Display_Period DATETIME,
  display_flg INTEGER DEFAULT 0,
  SWType TEXT(255),
  Comment_1 TEXT(255),
  Comment_2 TEXT(255),
  KikiFlg_N INTEGER DEFAULT 0,
  Qbase REAL DEFAULT 0,
  LVType TEXT(255),
  LVMainPN TEXT(255)
);

CREATE TABLE tbl_reducer (
  PN_reducer TEXT(255),
  duct1 REAL DEFAULT 0,
  duct2 REAL DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  zeta_Up REAL DEFAULT 0,
  zeta_Down REAL DEFAULT 0,
  duct REAL DEFAULT 0,
  Comment TEXT(255)
);

CREATE TABLE tbl_reducer_AnySize (
  KikiFlg_N INTEGER DEFAULT 0,
  wind INTEGER DEFAULT 0,
  [6] REAL DEFAULT 0,
  [10] REAL DEFAULT 0,
  [25] REAL DEFAULT 0,
  [50] REAL DEFAULT 0,
  [100] REAL DEFAULT 0,
  [200] REAL DEFAULT 0,
  [400] REAL DEFAULT 0,
  [600] REAL DEFAULT 0,
  [1000] REAL DEFAULT 0
);

CREATE TABLE tbl_SilenceBOX (
  MainPN_SBOX TEXT(255),
  SizeW INTEGER DEFAULT 0,
  SizeD INTEGER DEFAULT 0,
  duct_SizeP INTEGER DEFAULT 0,
  zetaS REAL DEFAULT 0,
  zetaL REAL DEFAULT 0,
  zetaI REAL DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  Code INTEGER DEFAULT 0
);

CREATE TABLE tbl_T_Plus_Reducer (
  duct REAL DEFAULT 0,
  duct1 REAL DEFAULT 0,
  zetaSA REAL DEFAULT 0,
  zetaRA REAL DEFAULT 0
);

CREATE TABLE tbl_Tugite (
  PN_Tugite TEXT(255),
  duct INTEGER DEFAULT 0,
  FYVB INTEGER DEFAULT 0,
  Zaisitu INTEGER DEFAULT 0,
  NonDuctCode INTEGER DEFAULT 0,
  DuctCode_D INTEGER DEFAULT 0,
  DuctCode_N INTEGER DEFAULT 0,
  KikiFlg_N INTEGER DEFAULT 0,
  PN_Damper TEXT(255),
  zeta REAL DEFAULT 0,
  Youto INTEGER DEFAULT 0,
  Comment TEXT(255),
  Flg_PES INTEGER DEFAULT 0,
  Flg_SP INTEGER DEFAULT 0
);
-- The joints of duct pieces (019's and 013's SetTugite: by size (duct), the kind's DuctCode_ column, the flange type FYVB
-- and the plan group's flag column, whose name tblHinGroupName_ACHRate.TugiteFlg gives): 不燃 100φ, both groups.
INSERT INTO tbl_Tugite (PN_Tugite, duct, FYVB, Zaisitu, DuctCode_N, Youto, Comment, Flg_PES, Flg_SP) VALUES ('NJ-100', 100, 0, 0, 1, 0, '', 1, 1);

CREATE TABLE tbl_Tugite_PAC (
  PN_Tugite TEXT(255),
  duct REAL DEFAULT 0
);

CREATE TABLE tbl_Y_Join_Sub (
  MainPN TEXT(255),
  flg INTEGER DEFAULT 0
);

CREATE TABLE tbl_ZEN1 (
  GroupNo INTEGER DEFAULT 0
);

CREATE TABLE tblBathToiletQ (
  Hinban TEXT(255),
  SubNo INTEGER DEFAULT 0,
  Hz INTEGER DEFAULT 0
);

-- The duct pieces sold per kind and size (019 reads them by Syu, the kind code such as 'N1', and Code, the size in mm;
-- Dlen is a piece's length in m): 不燃 N1 100φ in 1 m and 2 m lengths.
CREATE TABLE tblDuctHin (
  Code INTEGER DEFAULT 0,
  Syu TEXT(255),
  Hinban TEXT(255),
  Dlen REAL DEFAULT 0,
  ID INTEGER DEFAULT 0,
  Hinmei2 TEXT(255)
);
INSERT INTO tblDuctHin (Code, Syu, Hinban, Dlen, ID, Hinmei2) VALUES (100, 'N1', 'NB-100-1', 1, 1, '不燃1m'), (100, 'N1', 'NB-100-2', 2, 2, '不燃2m');
-- Their part rows and the joint's (019 prints the names; 013 prices them).
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, ReleaseDate) VALUES
  ('NB-100-1', 'NB-100-1', 'NB-100-1', '不燃ダクト 100φ 1m', '不燃ダクト 100φ 1m', 1500, '2024/04/01', '2024/04/01'),
  ('NB-100-2', 'NB-100-2', 'NB-100-2', '不燃ダクト 100φ 2m', '不燃ダクト 100φ 2m', 2800, '2024/04/01', '2024/04/01'),
  ('NJ-100', 'NJ-100', 'NJ-100', '不燃ダクト継手 100φ', '不燃ダクト継手 100φ', 400, '2024/04/01', '2024/04/01');

CREATE TABLE tblKankiHelp (
  KankiCode TEXT(255),
  RecSyu TEXT(255),
  RecNo INTEGER DEFAULT 0,
  Syu_Name TEXT(255),
  Val_Inp REAL DEFAULT 0,
  DispKoumoku TEXT(255)
);

-- ShapeNo is the symbol's shape code ("T1", "Q2"...), as its readers take it.
CREATE TABLE tblKikiFlg (
  KikiFlg_N INTEGER DEFAULT 0,
  ShapeNo TEXT(255),
  DuctCode TEXT(255),
  TypeFlg REAL DEFAULT 0,
  flg_Estimate INTEGER DEFAULT 0
);
-- flg_Estimate is the estimate cover's line kind (016: 2 換気設備機器, the floor's line for ventilation units).
INSERT INTO tblKikiFlg (KikiFlg_N, ShapeNo, flg_Estimate) VALUES (1, 'T1', 2);

CREATE TABLE tblKizyun (
  Dsize REAL DEFAULT 0,
  BaseFu INTEGER DEFAULT 0
);
-- The design flow (m3/h) per duct size (m) that the duct sheet takes as a duct's base flow (SetBaseQ).
INSERT INTO tblKizyun (Dsize, BaseFu) VALUES (0.05, 30), (0.075, 60), (0.1, 100), (0.125, 150), (0.15, 220), (0.2, 400), (0.25, 600), (0.3, 900);

CREATE TABLE tblProtectPASS (
  SheetProtectPASS TEXT(255)
);

-- A few parts with prices (Tanka1 from TDate1), and the price revision they belong to.
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, Tanka2, TDate2, Tanka3, TDate3, KikiFlg_N, ReleaseDate)
  VALUES ('VF-100A', 'VF-100A', 'VF-100A', '天井換気扇 100φ', '天井換気扇 100φ 24時間換気', 18000, '2024/04/01', 0, NULL, 0, NULL, 1, '2024/04/01');
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, Tanka2, TDate2, Tanka3, TDate3, KikiFlg_N, ReleaseDate)
  VALUES ('VF-150B', 'VF-150B', 'VF-150B', '天井換気扇 150φ', '天井換気扇 150φ 局所換気', 26000, '2024/04/01', 0, NULL, 0, NULL, 1, '2024/04/01');
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, Tanka2, TDate2, Tanka3, TDate3, KikiFlg_N, ReleaseDate)
  VALUES ('GR-100W', 'GR-100W', 'GR-100W', '丸形グリル 100φ', '丸形グリル 100φ ホワイト', 1500, '2024/04/01', 0, NULL, 0, NULL, 3, '2024/04/01');
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, Tanka2, TDate2, Tanka3, TDate3, KikiFlg_N, ReleaseDate)
  VALUES ('DU-100', 'DU-100', 'DU-100', '塩ビダクト 100φ', '塩ビダクト 100φ 4m', 2400, '2024/04/01', 0, NULL, 0, NULL, 9, '2024/04/01');
-- A packaged air conditioner (KikiFlg_N in the PAC range 260000-: 016 prints it on the 空調機器 sheet).
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, Tanka2, TDate2, Tanka3, TDate3, KikiFlg_N, ReleaseDate)
  VALUES ('PA-56R', 'PA-56R', 'PA-56R', 'パッケージエアコン 5.6kW', 'パッケージエアコン 5.6kW 天井カセット', 380000, '2024/04/01', 0, NULL, 0, NULL, 260001, '2024/04/01');
-- The spec values of PAC items (016's SetSpecData reads the fields tbl_SpecSet group 20 names).
CREATE TABLE tbl_Spec_20 (Hinban TEXT(255), Size_H INTEGER DEFAULT 0, Zyuryo REAL DEFAULT 0, Den_v INTEGER DEFAULT 0, Cool_p REAL DEFAULT 0);
INSERT INTO tbl_Spec_20 (Hinban, Size_H, Zyuryo, Den_v, Cool_p) VALUES ('PA-56R', 1800, 25, 200, 5.6);
-- 020: an air-conditioning supply unit (KikiFlg_N in the 給排気 range 250000-250099) and its place on the AC duct list (MstHinS15: sheet 1, position 2).
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, Tanka2, TDate2, Tanka3, TDate3, KikiFlg_N, ReleaseDate)
  VALUES ('AC-250', 'AC-250', 'AC-250', '空調給気ユニット', '空調給気ユニット 100φ', 120000, '2024/04/01', 0, NULL, 0, NULL, 250001, '2024/04/01');
INSERT INTO tbl_Hontai (MainPN, KikiFlg_N, grille, notch, SizeW, SizeD, Hinmei1, Hinmei2, EffectK50, EffectK60)
  VALUES ('AC-250', 250001, 1, 1, 400, 400, '空調給気ユニット', '100φ', 100, 100);
INSERT INTO MstHinS15 (UP_KikiFlg_N, DOWN_KikiFlg_N, Comment, FLG_Output_Sheet, UP_TablePosition, DOWN_TablePosition) VALUES (250001, 0, '空調給気', 1, 2, 0);
INSERT INTO tbl_Hontai (MainPN, KikiFlg_N, grille, notch, notchtype, SizeW, SizeD, Hinmei1, Hinmei2, EffectK50, EffectK60)
  VALUES ('VF-100A', 1, 1, 2, '1', 250, 250, '天井換気扇', '100φ', 100, 100);
INSERT INTO tbl_Hontai (MainPN, KikiFlg_N, grille, notch, notchtype, SizeW, SizeD, Hinmei1, Hinmei2, EffectK50, EffectK60)
  VALUES ('VF-150B', 1, 1, 2, '1', 300, 300, '天井換気扇', '150φ', 100, 100);
-- The notch names of notch type 1 (tbl_Hontai.notchtype; the two-notch fans above): the P-Q sheets' notch list.
INSERT INTO tbl_notch (id, a1, a2) VALUES (1, '強', '弱');
INSERT INTO tbl_Price_Revision_Date (Revision_id, Revision_Date, Display_Period, display_flg, Comment_1, Comment_2)
  VALUES (1, '2024/04/01', '2030-12-31 00:00:00', 1, '', '');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'RoomType3', 0, '1', '居室');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (2, 'RoomType3', 0, '2', 'トイレ');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (3, 'RoomType3', 0, '3', '浴室');
-- 007: the duct kinds of the planning screen (設定ダクト種類; Code2 is the kind code the ducts carry).
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'DuctSyu', 0, 'A0', '塩ビ管');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (2, 'DuctSyu', 0, 'W0', 'フレキダクト');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (3, 'DuctSyu', 0, 'N1', '不燃(VB)');
-- A1 is frmPropDuct's 角 (rectangular, その他 sizes W×H; optKei_1 looks it up here), named as DuctSyu_PN names it.
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (4, 'DuctSyu', 0, 'A1', '矩形ダクト');
-- 007: the same kinds by the names the riser dialogs (ダクト種類) and the duct sheet show (DuctSyu_S).
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'DuctSyu_S', 0, 'A0', '塩ビ管'), (2, 'DuctSyu_S', 0, 'W0', 'フレキダクト'), (3, 'DuctSyu_S', 0, 'N1', '不燃(VB)'), (4, 'DuctSyu_S', 0, 'A1', '矩形ダクト');
-- 010: the duct kinds by the names ダクト総長一覧表 prints, in its order (DuctSyu_PN; A1 is 007's 矩形ダクト).
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'DuctSyu_PN', 0, 'A0', '塩ビ管'), (2, 'DuctSyu_PN', 0, 'A1', '矩形ダクト'), (3, 'DuctSyu_PN', 0, 'W0', 'フレキダクト'), (4, 'DuctSyu_PN', 0, 'N1', '不燃(VB)');
-- 007: the hood part choice's filters: FD (item n is the project's FD type n, cboFD; Code2 is tbl_hood.Fuzoku_FD) and duct size (Code2 = tbl_hood.duct).
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'Hood_Fuzoku_FD', 0, '0', 'FDなし'), (2, 'Hood_Fuzoku_FD', 0, '1', 'FDあり');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'Hood_Dsize', 0, '100', '100'), (2, 'Hood_Dsize', 0, '150', '150');
-- 008: the duct colour modes of the plan drawing (cboDuctColor; item n is mode n, as 021's ini modes 0-2 plus 1).
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'DuctColorMode', 0, '1', 'ダクト材質別に色分け');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (2, 'DuctColorMode', 0, '2', '系統（給気・排気）別に２色');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (3, 'DuctColorMode', 0, '3', 'ダクト径別に色分け');
-- 007: the most units a shared area takes before leaving the judgement asks (supply / exhaust side).
INSERT INTO MstHinS20 (MAX_a_SA, MAX_a_RA) VALUES (10, 10);
-- 007: a ceiling fan for constant ventilation (Flg_Jouji 1: the ones 描画 offers for symbol D), one RA port of 100φ; effect 100 % (GetEffect reads EffectK50/60 in percent).
INSERT INTO tbl_Hontai (MainPN, KikiFlg_N, grille, notch, notchtype, SizeW, SizeD, Hinmei1, Hinmei2, EffectK50, EffectK60, Flg_Jouji, RA_Max, RA1_SizeP, DispQ_Jouji50, DispQ_Jouji60)
  VALUES ('VF-100J', 10201, 1, 2, '1', 250, 250, '天井換気扇', '100φ 常時換気', 100, 100, 1, 1, 100, 90, 100);
-- 007: its RA port may serve a bathroom (浴室接続, SetConectMinMax: at most 1 bathroom terminal, none required).
UPDATE tbl_Hontai SET BR_Max = 1 WHERE MainPN = 'VF-100J';
-- 007: the ceiling fan's part row; MainPN_D names its P-Q curves in tbl_fan_pq (GetMainPN_D).
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, MainPN_D, Hinmei, Hinmei_L, Tanka1, TDate1, KikiFlg_N, ReleaseDate)
  VALUES ('VF-100J', 'VF-100J', 'VF-100J', 'VF-100J', '天井換気扇 100φ', '天井換気扇 100φ 常時換気', 20000, '2024/04/01', 10201, '2024/04/01');
-- 007: the ceiling fan's catalogue flows without a duct (Get_Q_HinS1New, by MainPN_D): notch 1 (強) 130, notch 2 (弱) 100 m3/h exhaust.
INSERT INTO MstHinS1New (MainPN, Length_flg, Q1_RA50, Q1_EV50, Q2_RA50, Q2_EV50, Q1_RA60, Q1_EV60, Q2_RA60, Q2_EV60)
  VALUES ('VF-100J', 1, 130, 130, 100, 100, 130, 130, 100, 100);
-- 006: the 24-hour ceiling fan that plan パイプファン24 selects, by the same figures as its P-Q curves (notch 1 (強) 130,
-- notch 2 (弱) 100 m3/h exhaust at 50/60 Hz); MainPN_D names its rows here, in tbl_NotchJoji and in tbl_fan_pq (GetMainPN_D).
-- The selection reads these flows only for a fan with an outdoor hood (SenHinbanAutoNew: HDNum > 0), so its MstHinS0New row has
-- one, of KF-100H's hood type H1 (the hood FY-HD100 chosen with it; 品番情報 and 保存 ask for it).
INSERT INTO MstHinS1New (MainPN, Length_flg, Q1_RA50, Q1_EV50, Q2_RA50, Q2_EV50, Q1_RA60, Q1_EV60, Q2_RA60, Q2_EV60)
  VALUES ('VF-100A', 1, 130, 130, 100, 100, 130, 130, 100, 100);
-- 006: the other units 品番情報 offers a local row (tblHinDisplayList_ND Node 2), by MainPN_D, not narrowed by hood
-- (Length_flg 1) and scaled from VF-100A by their power rows (MstHinSPEC): the 150φ VF-150B of notch type 1 (強 200,
-- 弱 150 m3/h exhaust) and KF-100H, one notch and no tbl_Hontai row (its notch count is read from these flows: 110 m3/h).
INSERT INTO MstHinS1New (MainPN, Length_flg, Q1_RA50, Q1_EV50, Q2_RA50, Q2_EV50, Q1_RA60, Q1_EV60, Q2_RA60, Q2_EV60)
  VALUES ('VF-150B', 1, 200, 200, 150, 150, 200, 200, 150, 150);
INSERT INTO MstHinS1New (MainPN, Length_flg, Q1_RA50, Q1_EV50, Q1_RA60, Q1_EV60)
  VALUES ('KF-100H', 1, 110, 110, 110, 110);
UPDATE MstHin0New SET MainPN_D = 'VF-100A' WHERE Hinban = 'VF-100A';
-- Its colours (MstHinS7 suffixes of its CRType 1) are part numbers of their own, as 007 stores the unit and 011's P-Q
-- pages and 016's prices look it up (GetMainPN_D, by Hinban).
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, MainPN_D, Hinmei, Hinmei_L, Tanka1, TDate1, KikiFlg_N, ReleaseDate) VALUES
  ('VF-100A-W', 'VF-100A-W', 'VF-100A', 'VF-100A', '天井換気扇 100φ', '天井換気扇 100φ 24時間換気', 18000, '2024/04/01', 1, '2024/04/01'),
  ('VF-100A-C', 'VF-100A-C', 'VF-100A', 'VF-100A', '天井換気扇 100φ', '天井換気扇 100φ 24時間換気', 18000, '2024/04/01', 1, '2024/04/01');
-- 007: the fan with a colour choice (MstHinS0New CRType) is one 描画 offers for symbol D (Flg_Jouji 1), from its own palette row.
UPDATE tbl_Hontai SET Flg_Jouji = 1 WHERE MainPN = 'VF-100A';
-- Its RA port and its catalogue flow at 50/60 Hz (品番決定's 最大風量), as VF-100J's of the same curves: 描画 places the port, 一括設定・天井 lists it.
UPDATE tbl_Hontai SET RA_Max = 1, RA1_SizeP = 100, DispQ_Jouji50 = 90, DispQ_Jouji60 = 100 WHERE MainPN = 'VF-100A';
-- 007: the palette's grilles (品番決定 lists tbl_grille_V), two VHS boxes and a kitchen hood of blocks A/B/C (width x length mm).
INSERT INTO tbl_grille_V (Hinban_GR, zetaRA, zetaSA, duct, Shape, youto_Tenjo, MainPN_GR) VALUES ('GR-100W', 0, 0, 100, 1, 1, 'GR-100W'), ('GR-150W', 0, 0, 150, 1, 1, 'GR-150W');
-- 007: both may end a unit's bathroom port (浴室接続: 浴室端末ﾁｪｯｸ refuses a grille whose youto_Yokusitu is 0).
UPDATE tbl_grille_V SET youto_Yokusitu = 1 WHERE Hinban_GR IN ('GR-100W', 'GR-150W');
-- 007: the duct sizes 品番絞込み offers for grilles (Code2 = tbl_grille_V.duct).
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'Grille_Dsize', 0, '100', '100φ'), (2, 'Grille_Dsize', 0, '150', '150φ');
-- 007: a filter unit (記号 J: frmPropJ lists its filter and NOx filter kinds from tbl_filterunit, named by the codes filter/NoxFilter; duct in m).
INSERT INTO tbl_filterunit (PN_filterunit, duct, flg_filter, flg_Nox, DefoFlg, zeta, KikiFlg_N, Comment) VALUES ('FU-100', 0.1, 'F2', 'N0', 1, 0, 0, 'フィルターユニット 100');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'filter', 0, 'F2', 'フィルター'), (1, 'NoxFilter', 0, 'N0', 'なし');
INSERT INTO tbl_grille_VHS (Hinban, zetaSA, zetaRA, KikiFlg_N, width, length, f, Comment) VALUES ('VHS-150', 1.0, 1.2, 0, 150, 300, 50, 'VHS 150'), ('VHS-200', 1.3, 1.5, 0, 200, 400, 60, 'VHS 200');
INSERT INTO tbl_grille_KITCHEN (Hinban, zetaRA, KikiFlg_N, width_A, width_B, width_C, GF_Pa, length_A, length_B, length_C, Comment, zetaSA) VALUES ('KH-600', 0.8, 0, 300, 300, 300, 20, 400, 300, 300, 'フード 600', 0);
-- 007: the Y branches 品番決定 lists for symbol B (connect 2: two branches; Code 0: standard main duct), duct sizes in mm;
-- duct3 NULL: no third branch port.
INSERT INTO tbl_branchY_V (PN_branchY, duct, connect, Code, duct1, duct2, duct3, zetaRA, zetaSA, KikiFlg_N, Comment) VALUES
  ('BY-100', 100, 2, 0, 100, 100, NULL, 0.5, 0.5, 0, 'Y分岐 100φ'), ('BY-150', 150, 2, 0, 100, 100, NULL, 0.6, 0.6, 0, 'Y分岐 150-100φ');
-- The outdoor hoods of hood type H1 (VF-100A, KF-100H: 100φ), standard and stainless: 006's 品番情報 hood choice (tbl_hood by
-- duct, 材質, 形状, FD; FY品番: VB 0) and 007's 一括設定・壁 室外端末 一括変更 (品番決定) list them.
INSERT INTO tbl_hood (Hinban_H, duct, zetaEA, zetaOA, Fuzoku_FD, Zaisitu, Comment) VALUES
  ('FY-HD100', 100, 1.0, 1.0, 0, 0, '屋外フード 100φ'), ('FY-HD100S', 100, 1.0, 1.0, 0, 1, '屋外フード 100φ ステンレス');
-- 007: λ and the bend's ζ (zeta3) of the planning screen's duct kinds (GetDuctMas: A0/A1 are read at duct=900, others at their size in mm).
INSERT INTO tbl_duct (Syu, duct, lambda, zeta1, zeta2, zeta3) VALUES ('A0', 900, 0.02, 999, 999, 0.3), ('A1', 900, 0.025, 999, 999, 0.4), ('W0', 100, 0.03, 999, 999, 0.5), ('N1', 100, 0.02, 999, 999, 0.3);
-- 007: the exhaust P-Q curves (5 points, Q m3/h and P Pa) of the seeded ceiling fans, both notches (強/弱), 50 and 60 Hz, one grille.
INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2,d3,d4,d5) VALUES
  ('VF-100J','EA',50,1,1,'Q',5,0,40,80,110,130),
  ('VF-100J','EA',50,1,1,'P',5,130,110,75,35,0),
  ('VF-100J','EA',50,2,1,'Q',5,0,30,60,85,100),
  ('VF-100J','EA',50,2,1,'P',5,90,75,50,25,0),
  ('VF-100J','EA',60,1,1,'Q',5,0,40,80,110,130),
  ('VF-100J','EA',60,1,1,'P',5,130,110,75,35,0),
  ('VF-100J','EA',60,2,1,'Q',5,0,30,60,85,100),
  ('VF-100J','EA',60,2,1,'P',5,90,75,50,25,0),
  ('VF-100A','EA',50,1,1,'Q',5,0,40,80,110,130),
  ('VF-100A','EA',50,1,1,'P',5,130,110,75,35,0),
  ('VF-100A','EA',50,2,1,'Q',5,0,30,60,85,100),
  ('VF-100A','EA',50,2,1,'P',5,90,75,50,25,0),
  ('VF-100A','EA',60,1,1,'Q',5,0,40,80,110,130),
  ('VF-100A','EA',60,1,1,'P',5,130,110,75,35,0),
  ('VF-100A','EA',60,2,1,'Q',5,0,30,60,85,100),
  ('VF-100A','EA',60,2,1,'P',5,90,75,50,25,0);
-- 007: the seeded fan VF-100J carries a filter, the kind フィルター (F2, CodeIndexD filter) its 情報表示 offers: tbl_Hontai
-- Filter1 2 (保存 keeps the kind chosen, F2 when none) and its curves are those with it (the P-Q query asks Filter1 F2 of a
-- unit with the filter, and finds them without one too).
UPDATE tbl_Hontai SET Filter1 = 2 WHERE MainPN = 'VF-100J';
UPDATE tbl_fan_pq SET Filter1 = 'F2' WHERE PN = 'VF-100J';
-- 015: the local-ventilation kinds (tblKanki.CalcCode), the hood shapes (Name) and their factor N (KankiHood_D, V = N·K·Q).
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'KankiMethod_S', 0, 'C03', '火を使用する部屋');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (2, 'KankiMethod_S', 0, 'C04', '駐車場');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'KankiHood_S', 0, '1', 'Ⅰ型');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (2, 'KankiHood_S', 0, '2', 'Ⅱ型');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (3, 'KankiHood_S', 0, '3', 'なし');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (1, 'KankiHood_D', 0, '1', '30');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (2, 'KankiHood_D', 0, '2', '20');
INSERT INTO CodeIndexD (RecNo, Code1, MESC, Code2, Name) VALUES (3, 'KankiHood_D', 0, '3', '40');
-- 015: the air-change guide of frmKankiHelp (title, 3 columns, 2 titles, data rows: name, shown rate, value; notes).
INSERT INTO tblKankiHelp (KankiCode, RecSyu, RecNo, Syu_Name, Val_Inp, DispKoumoku) VALUES
  ('C03', 'Title', 1, '換気回数のめやす（火を使用する部屋）', 0, ''), ('C03', 'Cols_Cnt', 2, '', 3, ''), ('C03', 'Cols_Fixed', 3, '', 0, ''),
  ('C03', 'Cols_Title', 4, '室名', 0, ''), ('C03', 'Cols_Title', 5, '換気回数', 0, ''),
  ('C03', 'Data', 6, '台所（住宅）', 15, '10～15 回/h'), ('C03', 'Data', 7, '厨房（営業用）', 40, '30～60 回/h'),
  ('C03', 'Data', 8, '湯沸室', 10, '6～10 回/h'), ('C03', 'Data', 9, 'ボイラー室', 15, '10～15 回/h'), ('C03', 'Data', 10, 'ガス器具のある部屋', 10, '10 回/h'),
  ('C03', 'Bikou', 11, '※ めやすです。実際の換気量は器具とフードから求めて下さい。', 0, ''),
  ('C04', 'Title', 1, '換気回数のめやす（駐車場）', 0, ''), ('C04', 'Cols_Cnt', 2, '', 3, ''), ('C04', 'Cols_Fixed', 3, '', 0, ''),
  ('C04', 'Cols_Title', 4, '室名', 0, ''), ('C04', 'Cols_Title', 5, '換気回数', 0, ''),
  ('C04', 'Data', 6, '駐車場', 10, '10 回/h'), ('C04', 'Data', 7, '車路', 10, '10 回/h'), ('C04', 'Data', 8, '機械式駐車場', 6, '6 回/h'),
  ('C04', 'Data', 9, '荷さばき場', 10, '10 回/h'), ('C04', 'Data', 10, '自転車置場', 3, '3 回/h'),
  ('C04', 'Bikou', 11, '※ 床面積の合計が 500㎡以上の駐車場が対象です。', 0, '');
-- 006: the fan's selection data (exhaust, ceiling: KikiFlg_N 10201; fit for every region T1-T3) and their switches.
INSERT INTO MstHinS0New (MainPN, KikiFlg_N, Kokei, HDType, CRType, LVType, CRName, LVMainPN, HDNum, SWType, SWNum, SWHinban, SWCHinban, Flg_Jouji, grille, T1, T2, T3, PName1)
  VALUES ('VF-100A', 10201, 100, 'H1', 1, 'L1', '', '', 1, 'S1', 1, 'SW-1', 'SW-1C', 1, 1, 1, 1, 1, '天井換気扇 100φ');
-- 006: the local ceiling fan VF-150B (150φ; no outdoor hood or colour type: HDType, CRType null) as 品番情報 lists and
-- selects it for a local row (not for constant ventilation: Flg_Jouji 0).
INSERT INTO MstHinS0New (MainPN, KikiFlg_N, Kokei, CRType, LVType, CRName, LVMainPN, HDNum, SWType, SWNum, SWHinban, SWCHinban, Flg_Jouji, grille, T1, T2, T3, PName1)
  VALUES ('VF-150B', 10201, 150, NULL, '', '', '', 0, 'S1', 1, 'SW-1', 'SW-1C', 0, 1, 1, 1, 1, '天井換気扇 150φ');
-- 006: the fan's colours (本体色変更: CRType 1, code suffix CRMainPN) and louvers (ﾙｰﾊﾞｰ品番変更: LVType L1; MstHinS4 gives the suffix).
INSERT INTO MstHinS7 (CRType, CRMainPN, CRName) VALUES ('1', '-W', 'ホワイト');
INSERT INTO MstHinS7 (CRType, CRMainPN, CRName) VALUES ('1', '-C', 'クリーム');
INSERT INTO MstHinS4LNew (LVType, Hinban) VALUES ('L1', 'LV-100S');
INSERT INTO MstHinS4LNew (LVType, Hinban) VALUES ('L1', 'LV-100W');
INSERT INTO MstHinS4 (LVHinban, LVMainPN) VALUES ('LV-100S', 'S');
INSERT INTO MstHinS4 (LVHinban, LVMainPN) VALUES ('LV-100W', 'LW');
INSERT INTO MstHinS3L (SWHinban, SWType, cover_flg) VALUES ('SW-1', 'S1', 0);
INSERT INTO MstHinS3L (SWHinban, SWType, cover_flg) VALUES ('SW-1C', 'S1', 1);
-- 006: the notches in use per model, by number (SetNotchOnOff reads Joji_1.. until a null or '0'; Get_Q_HinS1New turns them on).
CREATE TABLE tbl_NotchJoji (
  PN TEXT(255),
  Joji_1 TEXT(50),
  Joji_2 TEXT(50),
  Joji_3 TEXT(50)
);
INSERT INTO tbl_NotchJoji (PN, Joji_1, Joji_2, Joji_3) VALUES ('VF-100A', '1', '2', '0');
-- 006: units whose 品番情報 shows the duct buttons: a Q-hi unit (KikiFlg_N 30001, kind 23: 部材選定), a natural-supply
-- ceiling inlet (120201, kind 4: ダクト種類変更), a duct fan of shape S3 (10301: ダクト延長設定) and a central fan (80001, kind 8: ダクト計算 on its P-Q curve);
-- the Q-hi fittings (elbow FY-ETH04, extension pipe FY-PW041) that 保存 puts in tblBuzai.
INSERT INTO tblKikiFlg (KikiFlg_N, ShapeNo, DuctCode, TypeFlg, flg_Estimate) VALUES (30001, 'Q1', '', 23, 2), (120201, 'T4', '', 4, 2), (10301, 'S3', '', 1, 2), (80001, 'K1', '', 8, 2);
-- 016: the estimate cover's line kind of the other shipped units: the ceiling and hood fans 2 (換気設備機器), the
-- air-conditioning supply unit 4 (全館空調システム), the packaged air conditioner 6 (空調設備機器).
INSERT INTO tblKikiFlg (KikiFlg_N, ShapeNo, DuctCode, TypeFlg, flg_Estimate) VALUES (10201, '', '', 0, 2), (20101, '', '', 0, 2), (250001, '', '', 0, 4), (260001, '', '', 0, 6);
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, Tanka2, TDate2, Tanka3, TDate3, KikiFlg_N, ReleaseDate) VALUES
  ('FY-QH01', 'FY-QH01', 'FY-QH01', 'Ｑ－ｈｉ本体', 'Ｑ－ｈｉ本体 100φ', 60000, '2024/04/01', 0, NULL, 0, NULL, 30001, '2024/04/01'),
  ('FY-GK01', 'FY-GK01', 'FY-GK01', '自然給気口(天井)', '自然給気口(天井) 100φ', 3000, '2024/04/01', 0, NULL, 0, NULL, 120201, '2024/04/01'),
  ('FV-S301', 'FV-S301', 'FV-S301', 'ダクト用換気扇', 'ダクト用換気扇 100φ', 20000, '2024/04/01', 0, NULL, 0, NULL, 10301, '2024/04/01'),
  ('FY-ETH04', 'FY-ETH04', 'FY-ETH04', 'エルボ(横)', 'エルボ(横) 100φ', 800, '2024/04/01', 0, NULL, 0, NULL, 0, '2024/04/01'),
  ('FY-PW041', 'FY-PW041', 'FY-PW041', '延長パイプ', '延長パイプ 100φ 1m', 1200, '2024/04/01', 0, NULL, 0, NULL, 0, '2024/04/01');
INSERT INTO MstHinS0New (MainPN, KikiFlg_N, Kokei, HDType, CRType, LVType, CRName, LVMainPN, HDNum, SWType, SWNum, SWHinban, SWCHinban, Flg_Jouji, grille, T1, T2, T3, PName1) VALUES
  ('FY-QH01', 30001, 100, '', '', '', '', '', 0, '', 0, '', '', 1, 0, 1, 1, 1, 'Ｑ－ｈｉ本体'),
  ('FY-GK01', 120201, 100, '', '', '', '', '', 0, '', 0, '', '', 1, 0, 1, 1, 1, '自然給気口(天井)'),
  ('FV-S301', 10301, 100, '', '', '', '', '', 0, '', 0, '', '', 1, 0, 1, 1, 1, 'ダクト用換気扇'),
  ('FY-CF01', 80001, 100, '', '', '', '', '', 0, '', 0, '', '', 1, 0, 1, 1, 1, 'セントラルファン');
INSERT INTO tbl_Hontai (MainPN, KikiFlg_N, grille, notch, notchtype, SizeW, SizeD, Hinmei1, Hinmei2, EffectK50, EffectK60)
  VALUES ('FY-CF01', 80001, 0, 2, '1', 300, 300, 'セントラルファン', '100φ', 100, 100);
-- (MainPN_D names its P-Q curves, as GetMainPN_D reads it: exhaust, one duct (grille 0), notches 強/弱, 50 Hz)
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, MainPN_D, Hinmei, Hinmei_L, Tanka1, TDate1, KikiFlg_N, ReleaseDate)
  VALUES ('FY-CF01', 'FY-CF01', 'FY-CF01', 'FY-CF01', 'セントラルファン', 'セントラルファン 100φ', 50000, '2024/04/01', 80001, '2024/04/01');
INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2,d3,d4,d5) VALUES
  ('FY-CF01','EA',50,1,0,'Q',5,0,40,80,110,130), ('FY-CF01','EA',50,1,0,'P',5,130,110,75,35,0),
  ('FY-CF01','EA',50,2,0,'Q',5,0,30,60,85,100), ('FY-CF01','EA',50,2,0,'P',5,90,75,50,25,0);
-- The units that supply air: the air-conditioning supply unit AC-250 (SA, one grille as its tbl_Hontai row) and the Q-hi
-- FY-QH01 (SA and EA, no tbl_Hontai row: grille 0), 50 and 60 Hz; MainPN_D names their curves and power rows (GetMainPN_D),
-- as it does for the other fans with power rows.
INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2,d3,d4,d5) VALUES
  ('AC-250','SA',50,1,1,'Q',5,0,60,120,180,240), ('AC-250','SA',50,1,1,'P',5,150,130,95,50,0),
  ('AC-250','SA',60,1,1,'Q',5,0,60,120,180,240), ('AC-250','SA',60,1,1,'P',5,150,130,95,50,0),
  ('FY-QH01','SA',50,1,0,'Q',5,0,40,80,110,130), ('FY-QH01','SA',50,1,0,'P',5,130,110,75,35,0),
  ('FY-QH01','SA',60,1,0,'Q',5,0,40,80,110,130), ('FY-QH01','SA',60,1,0,'P',5,130,110,75,35,0),
  ('FY-QH01','EA',50,1,0,'Q',5,0,40,80,110,130), ('FY-QH01','EA',50,1,0,'P',5,130,110,75,35,0),
  ('FY-QH01','EA',60,1,0,'Q',5,0,40,80,110,130), ('FY-QH01','EA',60,1,0,'P',5,130,110,75,35,0);
UPDATE MstHin0New SET MainPN_D = Hinban WHERE Hinban IN ('AC-250', 'FY-QH01', 'VF-150B', 'FV-S301');
-- 007: the Q-hi as 品番決定 lists it for the palette's Ｑ－ｈｉ (symbol D, type 23: its dialog is frmPropD_QC) and 描画 places
-- it: constant ventilation (Flg_Jouji 1), one notch on the curves above (grille 0), its four 100φ ports (RA, SA, OA, EA), and
-- its catalogue flow at 50/60 Hz (最大風量) as VF-100J's of the same 強 curve.
INSERT INTO tbl_Hontai (MainPN, KikiFlg_N, grille, notch, notchtype, SizeW, SizeD, Hinmei1, Hinmei2, EffectK50, EffectK60, Flg_Jouji, RA_Max, RA1_SizeP, SA_Max, SA1_SizeP, OA1_SizeP, EA1_SizeP, DispQ_Jouji50, DispQ_Jouji60)
  VALUES ('FY-QH01', 30001, 0, 1, '1', 400, 400, 'Ｑ－ｈｉ本体', '100φ', 100, 100, 1, 1, 100, 1, 100, 100, 100, 90, 100);
-- It has no colour or louvre choice (品番決定 asks the colour of a unit whose MstHinS0New CRType is not null): none, as VF-150B's.
UPDATE MstHinS0New SET CRType = NULL, LVType = NULL WHERE MainPN = 'FY-QH01';
-- 007: the P-Q curves the offered units lacked (cmdNoti threw IndexOutOfRange on a unit with a curve of the side but not of
-- the project's frequency): VF-150B's, from its catalogue flows (MstHinS1New: 強 200, 弱 150 m3/h at 50 and 60 Hz) on
-- VF-100A's curve shapes scaled in flow, one grille; FY-CF01's at 60 Hz, as its 50 Hz ones.
INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2,d3,d4,d5) VALUES
  ('VF-150B','EA',50,1,1,'Q',5,0,60,120,170,200), ('VF-150B','EA',50,1,1,'P',5,130,110,75,35,0),
  ('VF-150B','EA',50,2,1,'Q',5,0,45,90,128,150), ('VF-150B','EA',50,2,1,'P',5,90,75,50,25,0),
  ('VF-150B','EA',60,1,1,'Q',5,0,60,120,170,200), ('VF-150B','EA',60,1,1,'P',5,130,110,75,35,0),
  ('VF-150B','EA',60,2,1,'Q',5,0,45,90,128,150), ('VF-150B','EA',60,2,1,'P',5,90,75,50,25,0),
  ('FY-CF01','EA',60,1,0,'Q',5,0,40,80,110,130), ('FY-CF01','EA',60,1,0,'P',5,130,110,75,35,0),
  ('FY-CF01','EA',60,2,0,'Q',5,0,30,60,85,100), ('FY-CF01','EA',60,2,0,'P',5,90,75,50,25,0);
-- 006: a fan with one outdoor hood (HDNum 1, exhaust side) and its hoods, standard and stainless (tblHinHood in
-- MstHinAutoPES picks them by the hood conditions; 屋外ﾌｰﾄﾞのみ変更).
INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, KikiFlg_N, ReleaseDate) VALUES
  ('KF-100H', 'KF-100H', 'KF-100H', '換気扇 フード付', '換気扇 100φ 屋外フード付', 21000, '2024/04/01', 20101, '2024/04/01'),
  ('FY-HD100', 'FY-HD100', 'FY-HD100', '屋外フード', '屋外フード 100φ', 2500, '2024/04/01', 0, '2024/04/01'),
  ('FY-HD100S', 'FY-HD100S', 'FY-HD100S', '屋外フード ステンレス', '屋外フード 100φ ステンレス', 4800, '2024/04/01', 0, '2024/04/01');
INSERT INTO MstHinS0New (MainPN, KikiFlg_N, Kokei, HDType, CRType, LVType, CRName, LVMainPN, HDNum, SWType, SWNum, SWHinban, SWCHinban, Flg_Jouji, grille, T1, T2, T3, PName1)
  VALUES ('KF-100H', 20101, 100, 'H1', '', '', '', '', 1, '', 0, '', '', 1, 0, 1, 1, 1, '換気扇 フード付');
UPDATE MstHin0New SET MainPN_D = Hinban WHERE Hinban = 'KF-100H';
-- 010's 機器表 (Excel_VA): the order group each part is listed under (KikiSheetFlg 1-4, read by getVA_Kbn into
-- tblVAData.Kbn; 0 is taken as 9, which the table leaves out): the seeded parts in group 1.
UPDATE MstHin0New SET KikiSheetFlg = 1;
