-- Schema of KOKU-A-DB3.mdb, the program's database. The DAO stand-in makes a missing
-- KOKU-A-DB3.mdb from this script. Column order is the order that Fields(i) relies on.
-- Types: INTEGER = Jet Long (INTEGER PRIMARY KEY AUTOINCREMENT = AutoNumber),
-- SMALLINT = Jet Integer, BIT = Jet Yes/No, TEXT = Jet Text.

CREATE TABLE t_登録番号一覧 (
  SEQ_登録番号 INTEGER PRIMARY KEY AUTOINCREMENT,
  登録番号 TEXT, 名称 TEXT, 所在地 TEXT, 電話番号 TEXT, 系列名 TEXT, 直近供給先 TEXT,
  二者三者の別 TEXT, 新旧フラグ BIT NOT NULL DEFAULT 0);

CREATE TABLE t_購入者一覧 (
  SEQ_購入者 INTEGER PRIMARY KEY AUTOINCREMENT,
  氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 所属農林漁協等組合名 TEXT, フリガナ TEXT);

CREATE TABLE t_グループ一覧 (
  グループ番号 INTEGER PRIMARY KEY AUTOINCREMENT, グループ名 TEXT, 旧グループ番号 INTEGER);

CREATE TABLE t_グループ登録リスト (SEQ_購入者 INTEGER, グループ番号 INTEGER);

CREATE TABLE t_総括表一覧 (
  作成年 SMALLINT, 作成月 SMALLINT, 登録番号 TEXT, 入力担当者 TEXT, テーブル名 TEXT,
  明細 SMALLINT DEFAULT 0, 新旧フラグ BIT NOT NULL DEFAULT 0, 系列名 TEXT, 作成Ver SMALLINT);

CREATE TABLE t_元売M (元売コード SMALLINT, 元売名 TEXT);

CREATE TABLE t_二者三者コード (二者三者コード TEXT);

CREATE TABLE u_登録番号一覧 (
  登録番号 TEXT, 名称 TEXT, 所在地 TEXT, 電話番号 TEXT, 直近供給先 TEXT, 二者三者の別 TEXT,
  系列名 TEXT);

CREATE TABLE u_購入者一覧 (
  氏名 TEXT, フリガナ TEXT, 所在地 TEXT, 電話番号 TEXT, 所属農林漁協等組合名 TEXT);

CREATE TABLE p_登録番号一覧 (
  No SMALLINT, SEQ_登録番号 INTEGER, 登録番号 TEXT, 名称 TEXT, 所在地 TEXT, 電話番号 TEXT,
  系列名 TEXT, 二者三者の別 TEXT, 直近供給先 TEXT);

CREATE TABLE p_購入者一覧 (
  "Print SEQ" SMALLINT, SEQ_購入者 INTEGER, 氏名 TEXT, フリガナ TEXT, 所在地 TEXT,
  電話番号 TEXT, 所属農林漁協等組合名 TEXT);

CREATE TABLE p_総括表 (
  "Print SEQ" SMALLINT, 日付 SMALLINT, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT,
  所属農林漁協等組合名 TEXT, 購入数量 INTEGER);

CREATE TABLE p_総括表ヘッダ (
  県コード TEXT, 業者番号 TEXT, 元売コード TEXT, 処理年月 TEXT, 元売 TEXT, 直近供給先 TEXT,
  販売業者住所 TEXT, 販売業者氏名 TEXT);

CREATE TABLE p_明細 (
  "Print SEQ" SMALLINT, 日付 TEXT, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 購入数量 INTEGER);

CREATE TABLE p_明細ヘッダ (処理年月 TEXT, 販売業者住所 TEXT, 販売業者氏名 TEXT);

-- Saved queries: staged CSV rows repeated within the file, and staged rows that the import
-- would add again (dealers compared on the number as stored). Sorted by the key the code reads.
CREATE VIEW u_登録番号一覧の重複チェック AS
  SELECT * FROM u_登録番号一覧 WHERE 登録番号 IN
    (SELECT 登録番号 FROM u_登録番号一覧 GROUP BY 登録番号 HAVING count(*) > 1)
  ORDER BY 登録番号;

CREATE VIEW u_登録番号一覧と既存データの重複チェック AS
  SELECT u.* FROM u_登録番号一覧 u INNER JOIN t_登録番号一覧 t ON t.登録番号 = u.登録番号
  ORDER BY u.登録番号;

CREATE VIEW u_購入者一覧の重複チェック AS
  SELECT u.* FROM u_購入者一覧 u INNER JOIN
    (SELECT 氏名, 所在地, 電話番号 FROM u_購入者一覧 GROUP BY 氏名, 所在地, 電話番号 HAVING count(*) > 1) d
    ON d.氏名 = u.氏名 AND d.所在地 = u.所在地 AND d.電話番号 = u.電話番号
  ORDER BY u.氏名;

CREATE VIEW u_購入者一覧と既存データの重複チェック AS
  SELECT u.* FROM u_購入者一覧 u INNER JOIN t_購入者一覧 t
    ON t.氏名 = u.氏名 AND t.所在地 = u.所在地 AND t.電話番号 = u.電話番号
  ORDER BY u.氏名;

-- Reference rows: the 元売 codes and names of F_Main's CSV import, and the tier letters.
INSERT INTO t_元売M VALUES (1, '出光興産（株）'), (2, 'ＪＸ日鉱日石エネルギー（株）'),
  (3, '太陽石油（株）'), (4, '富士興産（株）'), (5, 'コスモ石油（株）'), (7, 'キグナス石油（株）'),
  (10, '昭和シェル石油（株）'), (11, 'エクソンモービル（有）'), (13, '東燃ゼネラル石油（株）'),
  (14, '三井石油（株）'), (15, '南西石油（株）');

INSERT INTO t_二者三者コード VALUES ('A'), ('B'), ('C'), ('D'), ('E'), ('F'), ('G'), ('H'),
  ('I'), ('J'), ('K'), ('L'), ('M'), ('N'), ('O'), ('P'), ('Q'), ('R'), ('S'), ('T'), ('U'),
  ('V'), ('W'), ('X'), ('Y'), ('Z');
