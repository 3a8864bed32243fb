-- Msta\AreaDB.mdb: prefectures and towns for 003's region picker (frmTiku).
-- Area0: climate group (button 1 寒冷地, 2 準寒冷地, 3 温暖地); Area1: prefecture code as two
-- digits; KanaCd: reading in romaji (the kana row buttons match its first letter);
-- LocationCode: the region option 1-8 on 003's page; Hz: mains frequency.
CREATE TABLE tblComment (
  Comment TEXT(255)
);
INSERT INTO tblComment (Comment) VALUES ('地域を選択してください。');

CREATE TABLE Area (
  Area0 INTEGER DEFAULT 0,
  Area1 TEXT(2),
  Name1 TEXT(20),
  KanaCd TEXT(40)
);
INSERT INTO Area VALUES (1, '01', '北海道', 'hokkaidou');
INSERT INTO Area VALUES (2, '02', '青森県', 'aomori');
INSERT INTO Area VALUES (2, '04', '宮城県', 'miyagi');
INSERT INTO Area VALUES (3, '13', '東京都', 'toukyou');
INSERT INTO Area VALUES (3, '27', '大阪府', 'oosaka');
INSERT INTO Area VALUES (3, '40', '福岡県', 'fukuoka');

CREATE TABLE Location (
  Area1 TEXT(2),
  Area2 INTEGER DEFAULT 0,
  Name1 TEXT(20),
  Name2 TEXT(40),
  Location TEXT(20),
  LocationCode INTEGER DEFAULT 0,
  Hz INTEGER DEFAULT 0,
  KanaCd TEXT(40)
);
INSERT INTO Location VALUES ('01', 1, '北海道', '札幌市', '2地域', 2, 50, 'sapporo');
INSERT INTO Location VALUES ('01', 2, '北海道', '旭川市', '1地域', 1, 50, 'asahikawa');
INSERT INTO Location VALUES ('02', 1, '青森県', '青森市', '3地域', 3, 50, 'aomori');
INSERT INTO Location VALUES ('04', 1, '宮城県', '仙台市', '4地域', 4, 50, 'sendai');
INSERT INTO Location VALUES ('13', 1, '東京都', '千代田区', '6地域', 6, 50, 'chiyoda');
INSERT INTO Location VALUES ('13', 2, '東京都', '八王子市', '6地域', 6, 50, 'hachiouji');
INSERT INTO Location VALUES ('27', 1, '大阪府', '大阪市', '6地域', 6, 60, 'oosaka');
INSERT INTO Location VALUES ('40', 1, '福岡県', '福岡市', '7地域', 7, 60, 'fukuoka');
