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

-- Output-spec items (021 出力スペックの設定, 016 reads the 見積明細出力 switch): PAC (GroupNo 20) and room air
-- conditioners (30); Mitu_Sw -1 is Jet's True. Accessory kinds of an air conditioner in their estimate order.
INSERT INTO tbl_SpecSet (GroupNo, RecNo, Field_Name, Mitu_Sw, DispNo, Disp_Sw, Kiki_Sw, Hz_Flg, KoumokuName, Tan_Name, Spec_No, Spec_Field, DispForm)
  VALUES (20, 1, 'Size_H', -1, 1, -1, -1, 0, '高さ', 'mm', 1, 'Size_H', '0'),
         (20, 2, 'Zyuryo', 0, 2, -1, 0, 0, '質量', 'kg', 2, 'Zyuryo', '0.0'),
         (30, 1, 'Size_W', -1, 1, -1, -1, 0, '幅', 'mm', 1, 'Size_W', '0'),
         (30, 2, 'Powe_h_L', 0, 2, -1, 0, 1, '暖房消費電力', 'W', 2, 'Powe_h_L', '0');
-- PAC items past the two that 016's spec lines skip by position: the voltage (joined to the first line as the power
-- supply) and the cooling capacity, read from tbl_Spec_20 of the master.
INSERT INTO tbl_SpecSet (GroupNo, RecNo, Field_Name, Mitu_Sw, DispNo, Disp_Sw, Kiki_Sw, Hz_Flg, KoumokuName, Tan_Name, Spec_No, Spec_Field, DispForm)
  VALUES (20, 3, 'Den_v', -1, 3, -1, 0, 0, '電源', 'V', 3, 'Den_v', '0'),
         (20, 4, 'Cool_p', -1, 4, -1, -1, 0, '冷房能力', 'kW', 4, 'Cool_p', '0.0');
INSERT INTO tbl_PAC_Order_BuzaiCode_30 (SyuCode, Order_No) VALUES ('PN', 1), ('RC', 2), ('DP', 3);
