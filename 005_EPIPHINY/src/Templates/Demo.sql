-- Templates\Demo.mdb: the empty dataset that new Access datasets are normalised from
-- (CheckEpiphinyTableFormat_Access copies tData and the three _Dynamic tables out of it) and the
-- tables of a GEMS database that the data, group and GEMS screens read. SQLite file for the
-- OleDb stand-in (stubs/OleDb), made from this script: sqlite3 Demo.mdb < Demo.sql
CREATE TABLE tData (ID INTEGER PRIMARY KEY AUTOINCREMENT, SampleDate DATETIME, SampleLocation TEXT(255), Parameter TEXT(255),
  TextResult TEXT(255), Medium TEXT(255), Units TEXT(255), CAS TEXT(255), Qualifier TEXT(255), GraphicResult DOUBLE,
  NumericResult DOUBLE, DetectionLimit DOUBLE, RDL DOUBLE, PQL DOUBLE, Modifier TEXT(255), Source TEXT(255),
  CustomFlag TEXT(255), SampBegDepth DOUBLE, SampEndDepth DOUBLE, ReportDate DATETIME, systemFlag TEXT(255), QAFlag TEXT(255));
CREATE TABLE tblSite_Dynamic (LocationName TEXT(255));
CREATE TABLE tblParameter_Dynamic (ParameterName TEXT(255));
CREATE TABLE tblQueryResult_Dynamic (ID INTEGER, SampleDate DATETIME, SampleLocation TEXT(255), Parameter TEXT(255),
  TextResult TEXT(255), Medium TEXT(255), Units TEXT(255), CAS TEXT(255), Qualifier TEXT(255), GraphicResult DOUBLE,
  NumericResult DOUBLE, DetectionLimit DOUBLE, RDL DOUBLE, PQL DOUBLE, Modifier TEXT(255), Source TEXT(255),
  CustomFlag TEXT(255), SampBegDepth DOUBLE, SampEndDepth DOUBLE, ReportDate DATETIME);
CREATE TABLE tSampleLocation (ID INTEGER PRIMARY KEY AUTOINCREMENT, SiteID TEXT(255), EastCoordinate DOUBLE, NorthCoordinate DOUBLE,
  CoordinateSystem TEXT(255), SiteClass TEXT(255), SiteType TEXT(255));
CREATE TABLE tWell (ID INTEGER PRIMARY KEY AUTOINCREMENT, SiteID TEXT(255), WellType TEXT(255), EastCoordinate DOUBLE, NorthCoordinate DOUBLE,
  GroundElevation DOUBLE, AquiferType TEXT(255), WellDepth DOUBLE, DrillMethod TEXT(255), ReferenceElevation DOUBLE,
  InnerCasingElevation DOUBLE, ProtectiveCasingElevation DOUBLE, ScreenLength DOUBLE, TopOfScreen DOUBLE, BottomOfScreen DOUBLE,
  HZ TEXT(255), SensorDepth DOUBLE, BoreholeDiameter DOUBLE);
CREATE TABLE tLayer (ID INTEGER PRIMARY KEY AUTOINCREMENT, SiteID TEXT(255), LayerTop DOUBLE, LayerBottom DOUBLE);
CREATE TABLE tLimits (ID INTEGER PRIMARY KEY AUTOINCREMENT, Regulation TEXT(255), Parameter TEXT(255), Units TEXT(255), Medium TEXT(255),
  "Limit" DOUBLE, CAS TEXT(255), OriginalName TEXT(255), Qual TEXT(255), Status TEXT(255), IssuedDate DATETIME);
CREATE TABLE tSystem (ID INTEGER PRIMARY KEY AUTOINCREMENT, Category TEXT(255), Qualifier TEXT(255), Data TEXT(255),
  Modifier1 TEXT(255), Modifier2 TEXT(255), Modifier3 TEXT(255));
CREATE TABLE tBoringLog (ID INTEGER PRIMARY KEY AUTOINCREMENT, SiteID TEXT(255), Type TEXT(255), LayerTop DOUBLE, LayerBottom DOUBLE,
  SampleDate DATETIME, Major TEXT(255), Color TEXT(255), Minor TEXT(255), Accessories TEXT(255), Moisture TEXT(255),
  Comments TEXT(255), QAFlag TEXT(255), OtherModifier TEXT(255), GroupSymbol TEXT(255), GroupName TEXT(255), Layer TEXT(255),
  Remark TEXT(255), Notes TEXT(255));
CREATE TABLE tSampleCollection (ID INTEGER PRIMARY KEY AUTOINCREMENT, SampleId TEXT(255), SiteID TEXT(255), LayerTop DOUBLE,
  LayerBottom DOUBLE, Workby TEXT(255), "Date" DATETIME);
