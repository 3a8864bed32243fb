-- Data\EKenmeiDB.mdb: the project index (one row per project in the Data folder). Empty: no
-- project has been saved yet.
CREATE TABLE tblKenmei (
  KanriNo TEXT(20),
  Ver TEXT(20),
  Kenmei TEXT(255),
  EditDate TEXT(20),
  Plan TEXT(100),
  PlanNo INTEGER DEFAULT 0,
  Estimate INTEGER DEFAULT 0,
  Nymd TEXT(20)
);
