-- Msta\EKenmeiDB.mdb: the empty project index that 002 copies to the Data folder when it has none.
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
