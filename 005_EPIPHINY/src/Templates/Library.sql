-- Templates\Library.mdb: the library that parameter and location groups are exported to and
-- imported from (ExportParameterToAccessTable, OpenAccessTableToCreateParameterGroup and the
-- location twins). SQLite file for the OleDb stand-in, made by: sqlite3 Library.mdb < Library.sql
CREATE TABLE tblParameter (ID INTEGER PRIMARY KEY AUTOINCREMENT, ParameterName TEXT(255), CasNum TEXT(255),
  AltNamesTotal INTEGER, AltCasNumsTotal INTEGER, Medium TEXT(255), Unit TEXT(255));
CREATE TABLE tblLocation (ID INTEGER PRIMARY KEY AUTOINCREMENT, LocationName TEXT(255), LocationDescription TEXT(255),
  LocationCoordinatesName TEXT(255), LocationEast DOUBLE, LocationNorth DOUBLE, AltNamesTotal INTEGER);
CREATE TABLE tblAlias (ID INTEGER PRIMARY KEY AUTOINCREMENT, StandardName TEXT(255), OtherName TEXT(255), AliasType TEXT(255));
