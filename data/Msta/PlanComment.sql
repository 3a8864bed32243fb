-- Msta\PlanComment.mdb: comments for plan drawings.
-- Columns and types are those the parts' SQL and reads use (Jet INTEGER = SQLite INTEGER, Jet
-- SINGLE = REAL, text = TEXT(n)); numbers default to 0 as Access number fields do.

CREATE TABLE tblPlanComment (
  RecNo INTEGER DEFAULT 0,
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  PlanComment TEXT(255),
  Note_0 TEXT(255)
);
