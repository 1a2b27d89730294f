-- Templates\template.mdb: the empty working database that each import copies into the user's temp
-- folder (CheckAndCopyTemplateDB) and builds its output table in. SQLite file for the OleDb
-- stand-in, made by: sqlite3 template.mdb < template.sql
PRAGMA user_version = 1;
