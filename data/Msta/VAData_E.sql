-- Msta\VAData_E.mdb: work table for option parts (copied to Work).
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE tblVAData (
  Hinban TEXT(255),
  Daisu INTEGER DEFAULT 0,
  Kbn INTEGER DEFAULT 0
);
