-- Stand-in: the schema of the Dynamics tables that the program reads (the host's data), for making a data
-- file that the OleDb stand-in opens with SQLite. Dates are yyyy/MM/dd text; 外用 is a boolean.
-- Made with: sqlite3 dyna.mdb < stubs/Dynamics.sql
CREATE TABLE 患者マスター (カルテ番号 INTEGER, 氏名 TEXT, フリガナ TEXT, 性別コード INTEGER, 年号 TEXT, 生年 INTEGER,
    月 INTEGER, 日 INTEGER);
CREATE TABLE 受診 (カルテ番号 INTEGER, 受診コード INTEGER, 受診日 TEXT);
CREATE TABLE 受診投薬 (カルテ番号 INTEGER, 受診コード INTEGER, 順番 INTEGER, 薬コード TEXT, 数量 REAL, 区分 TEXT,
    外用 BOOLEAN);
CREATE TABLE 薬マザー (薬コード TEXT, 厚生省コード INTEGER, 薬名 TEXT, 単位 TEXT, 厚生省コードB TEXT);
