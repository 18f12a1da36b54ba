-- eLogbook61.mdb schema (SQLite stand-in for the Jet database): sqlite3 eLogbook61.mdb < eLogbook61.sql

CREATE TABLE tblAdmin (
  strOwner TEXT COLLATE NOCASE, strLicense TEXT COLLATE NOCASE,
  intSerial INTEGER, lngUnique INTEGER, blnRegistered YESNO DEFAULT 0,
  strStartup TEXT COLLATE NOCASE, blnCarryDate YESNO DEFAULT 0, blnAutoFill YESNO DEFAULT 0,
  blnHrsMin YESNO DEFAULT 0, intSumDays INTEGER,
  strID TEXT COLLATE NOCASE, strGender TEXT COLLATE NOCASE, datBirth DATETIME,
  strNationality TEXT COLLATE NOCASE, strPostal TEXT COLLATE NOCASE, strPhysical TEXT COLLATE NOCASE,
  strEmail TEXT COLLATE NOCASE, strTel TEXT COLLATE NOCASE, strInstructGrade TEXT COLLATE NOCASE,
  datApplication DATETIME, datTest DATETIME, datMedical DATETIME
);

CREATE TABLE tblLogtxt (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  datDate DATETIME, strRegistration TEXT COLLATE NOCASE, strCapacity TEXT COLLATE NOCASE,
  strCommander TEXT COLLATE NOCASE, strCoPilot TEXT COLLATE NOCASE, strRoute TEXT COLLATE NOCASE,
  dblFltTime DOUBLE, dblDayFlt DOUBLE, dblNightFlt DOUBLE, dblSim DOUBLE, dblIFRFlt DOUBLE, dblInstructor DOUBLE,
  intInstApps INTEGER, intDayLdg INTEGER, intNightLdg INTEGER,
  strAids TEXT COLLATE NOCASE, strPlace TEXT COLLATE NOCASE, strRemarks TEXT COLLATE NOCASE,
  blnPending YESNO DEFAULT 0,
  P1_Day_SE DOUBLE, P2_Day_SE DOUBLE, Dual_Day_SE DOUBLE, Picus_Day_SE DOUBLE,
  P1_Night_SE DOUBLE, P2_Night_SE DOUBLE, Dual_Night_SE DOUBLE, Picus_Night_SE DOUBLE,
  P1_Day_ME DOUBLE, P2_Day_ME DOUBLE, P3_Day_ME DOUBLE, Dual_Day_ME DOUBLE, Picus_Day_ME DOUBLE,
  P1_Night_ME DOUBLE, P2_Night_ME DOUBLE, P3_Night_ME DOUBLE, Dual_Night_ME DOUBLE, Picus_Night_ME DOUBLE,
  ST_P1_Day_SE DOUBLE, ST_P2_Day_SE DOUBLE, ST_Dual_Day_SE DOUBLE, ST_Picus_Day_SE DOUBLE,
  ST_P1_Night_SE DOUBLE, ST_P2_Night_SE DOUBLE, ST_Dual_Night_SE DOUBLE, ST_Picus_Night_SE DOUBLE,
  ST_P1_Day_ME DOUBLE, ST_P2_Day_ME DOUBLE, ST_P3_Day_ME DOUBLE, ST_Dual_Day_ME DOUBLE, ST_Picus_Day_ME DOUBLE,
  ST_P1_Night_ME DOUBLE, ST_P2_Night_ME DOUBLE, ST_P3_Night_ME DOUBLE, ST_Dual_Night_ME DOUBLE, ST_Picus_Night_ME DOUBLE,
  ST_IFR DOUBLE, ST_Simulator DOUBLE, ST_Instructor DOUBLE
);

CREATE TABLE tblAircraft (
  strRegistration TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  strMake TEXT COLLATE NOCASE, strType TEXT COLLATE NOCASE, strClass TEXT COLLATE NOCASE, strEngine TEXT COLLATE NOCASE,
  blnMulti YESNO DEFAULT 0, blnRetractable YESNO DEFAULT 0, blnTailwheel YESNO DEFAULT 0, blnArchive YESNO DEFAULT 0
);

CREATE TABLE tblCommanders (
  strName TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  strTel TEXT COLLATE NOCASE, strNotes TEXT COLLATE NOCASE, blnArchive YESNO DEFAULT 0
);

CREATE TABLE tblCoPilots (
  strName TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  strTel TEXT COLLATE NOCASE, strNotes TEXT COLLATE NOCASE, blnArchive YESNO DEFAULT 0
);

CREATE TABLE tblBIF (
  intReg INTEGER PRIMARY KEY,
  datDate DATETIME, strType TEXT COLLATE NOCASE, strClass TEXT COLLATE NOCASE, strEngine TEXT COLLATE NOCASE,
  blnMulti YESNO DEFAULT 0, blnRetract YESNO DEFAULT 0, blnTailwheel YESNO DEFAULT 0,
  BI_P1_day_SE DOUBLE, BI_P2_day_SE DOUBLE, BI_Dual_day_SE DOUBLE, BI_Picus_day_SE DOUBLE,
  BI_P1_night_SE DOUBLE, BI_P2_night_SE DOUBLE, BI_Dual_night_SE DOUBLE, BI_Picus_night_SE DOUBLE,
  BI_P1_day_ME DOUBLE, BI_P2_day_ME DOUBLE, BI_P3_day_ME DOUBLE, BI_Dual_day_ME DOUBLE, BI_Picus_day_ME DOUBLE,
  BI_P1_night_ME DOUBLE, BI_P2_night_ME DOUBLE, BI_P3_night_ME DOUBLE, BI_Dual_night_ME DOUBLE, BI_Picus_night_ME DOUBLE,
  BI_Simulator DOUBLE, BI_IFR DOUBLE, BI_Instructor DOUBLE
);

INSERT INTO tblAdmin (intSerial, lngUnique, blnRegistered, strStartup, blnCarryDate, blnAutoFill, blnHrsMin, intSumDays)
VALUES (1234, 0, 0, 'Blank', 0, 0, 0, 90);

-- Jet keeps its links to tables of other database files here (Type 6); the stand-in follows them.
CREATE TABLE MSysObjects (Name TEXT COLLATE NOCASE, Type INTEGER, ForeignName TEXT, Database TEXT);
INSERT INTO MSysObjects (Name, Type, ForeignName, Database) VALUES
  ('tblAdmin1', 6, 'tblAdmin', 'C:\Program Files\eLogbook\eLogbook.mdb'),
  ('tblLogtxt1', 6, 'tblLogtxt', 'C:\Program Files\eLogbook\eLogbook.mdb'),
  ('tblAircraft1', 6, 'tblAircraft', 'C:\Program Files\eLogbook\eLogbook.mdb'),
  ('tblCommanders1', 6, 'tblCommanders', 'C:\Program Files\eLogbook\eLogbook.mdb'),
  ('tblCoPilots1', 6, 'tblCoPilots', 'C:\Program Files\eLogbook\eLogbook.mdb'),
  ('tblBIF1', 6, 'tblBIF', 'C:\Program Files\eLogbook\eLogbook.mdb');
