-- Msta\PrePN.mdb: the part number and search text last chosen per symbol kind (007's part
-- picker writes them; 003 copies tblPreString into the user copy).
CREATE TABLE tblPrePN (
  TypeFlg INTEGER DEFAULT 0,
  KubunKigou TEXT(20),
  MainPN TEXT(50),
  KikiFlg_N INTEGER DEFAULT 0
);

CREATE TABLE tblPreString (
  TypeFlg INTEGER DEFAULT 0,
  KubunKigou TEXT(20),
  SearchString TEXT(100),
  KikiFlg_N INTEGER DEFAULT 0
);
