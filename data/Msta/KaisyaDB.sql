-- Msta\KaisyaDB.mdb: company (dealer) names. tblKaisyaNew has exactly the ten columns that 002's
-- ChkDBTableKaisya fills with "insert into tblKaisyaNew values(?,...)"; 002 then adds KankiName_0..2,
-- PlanName_0 and PQName_0 with ALTER TABLE.
CREATE TABLE tblKaisya (
  Code TEXT(10),
  Name_0 TEXT(64), Name_1 TEXT(64), Name_2 TEXT(64), Name_3 TEXT(64), Name_4 TEXT(64),
  Name_5 TEXT(64), Name_6 TEXT(64), Name_7 TEXT(64), Name_8 TEXT(64)
);
INSERT INTO tblKaisya VALUES ('001', '見本商事株式会社', '本社', '〒100-0001', '東京都千代田区1-1', 'TEL 03-0000-0000', 'FAX 03-0000-0001', '', '', '');

CREATE TABLE tblKaisyaNew (
  Code TEXT(10),
  NAME_0 TEXT(64), NAME_1 TEXT(64), NAME_2 TEXT(64), NAME_3 TEXT(64), NAME_4 TEXT(64),
  NAME_5 TEXT(64), NAME_6 TEXT(64), NAME_7 TEXT(64), NAME_8 TEXT(64)
);
INSERT INTO tblKaisyaNew VALUES ('001', '見本商事株式会社', '本社', '〒100-0001', '東京都千代田区1-1', 'TEL 03-0000-0000', 'FAX 03-0000-0001', '', '', '');
