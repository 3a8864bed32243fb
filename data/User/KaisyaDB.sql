-- User\KaisyaDB.mdb as an earlier version left it: tblKaisya only. 002's ChkDBTableKaisya copies
-- tblKaisyaNew from Msta\KaisyaDB.mdb (SELECT INTO) and fills it from tblKaisya; the next steps add
-- the KankiName/PlanName/PQName columns.
CREATE TABLE tblKaisya (
  Code TEXT(10),
  Name_0 TEXT(64), Name_1 TEXT(64), Name_2 TEXT(64), Name_3 TEXT(64), Name_4 TEXT(64),
  Name_5 TEXT(64), Name_6 TEXT(64), Name_7 TEXT(64), Name_8 TEXT(64)
);
INSERT INTO tblKaisya VALUES ('101', '見本商事株式会社', '本社', '〒100-0001', '東京都千代田区1-1', 'TEL 03-0000-0000', 'FAX 03-0000-0001', '', '', '');
INSERT INTO tblKaisya VALUES ('102', '試験設備有限会社', '大阪営業所', '〒530-0001', '大阪府大阪市北区1-1', 'TEL 06-0000-0000', 'FAX 06-0000-0001', '', '', '');
