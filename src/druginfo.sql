-- The local database druginfo.sdf: the master tables and the work table, with no rows.
-- Made with: sqlite3 src/druginfo.sdf < src/druginfo.sql
CREATE TABLE 処方作業用 (患者番号 TEXT, フリガナ TEXT, 氏名 TEXT, 生年月日 TEXT, 性別 TEXT, Rp TEXT,
    区分 INTEGER, 医薬品コード TEXT, 医薬品コード9 TEXT, 医薬品名 TEXT, 調剤日 TEXT, 数量 REAL, 日数 INTEGER,
    単位コード TEXT, 単位 TEXT, 服用コード TEXT, 服用方法 TEXT);
CREATE TABLE 薬品一般名 (基準コード TEXT, 一般名 TEXT, 単位コード TEXT, 一般名英 TEXT, 規格英 TEXT, 換算値 REAL,
    単位 TEXT);
CREATE TABLE 服用方法 (診療コード TEXT, 用法 TEXT, 英文 TEXT, ユーザーコード TEXT);
CREATE TABLE 向精神薬 (マスタコード TEXT, 薬品名 TEXT, 薬品名英 TEXT, カナ名称 TEXT);
CREATE TABLE 医師名 (医師名 TEXT, 医師名英 TEXT, EMAIL TEXT);
