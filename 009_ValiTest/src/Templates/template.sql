-- Templates\template.mdb: the empty working database that each import copies into the user's temp
-- folder (CheckAndCopyTemplateDB) and builds its output table in. SQLite file for the OleDb
-- stand-in, made by: sqlite3 template.mdb < template.sql
PRAGMA user_version = 1;
-- The data table that the cross-tab imports append to (frmActionCrossTab: "Select * From tData").
-- Its columns are the reserved fields of tData (modSystem_ValiTest InitializeReservedObviroFieldsOfTdata)
-- and the systemFlag and QAFlag that the report and its forms read and set.
CREATE TABLE tData (ID INTEGER PRIMARY KEY, SampleDate DATETIME, SampleLocation TEXT, Parameter TEXT, TextResult TEXT, Medium TEXT, Units TEXT, CAS TEXT, Qualifier TEXT, GraphicResult DOUBLE, NumericResult DOUBLE, DetectionLimit DOUBLE, RDL DOUBLE, PQL DOUBLE, Modifier TEXT, Source TEXT, CustomFlag TEXT, SampBegDepth DOUBLE, SampEndDepth DOUBLE, ReportDate DATETIME, LogDateTime DATETIME, systemFlag TEXT, QAFlag TEXT);
-- The sample collection that the depth options copy from an EPIPHINY dataset (frmLocationMoreOptions).
CREATE TABLE tSampleCollection (ID INTEGER PRIMARY KEY AUTOINCREMENT, SampleId TEXT(255), SiteID TEXT(255), LayerTop DOUBLE, LayerBottom DOUBLE, Workby TEXT(255), "Date" DATETIME);
