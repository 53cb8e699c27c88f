-- Tables of the slip search, in PostgreSQL. The slip data lives in Oracle at the sites; here the
-- Oracle client stand-in (stubs/OracleClient) runs the same SQL on these tables.
-- Dates are yyyymmdd integers; codes of up to 13 digits are bigint. No sample slips.

-- 取置 (reservation) slips
CREATE TABLE TRTZT (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, DKUBN integer DEFAULT 0, KUBN integer DEFAULT 0,
  S_DATE integer DEFAULT 0, TENPO integer DEFAULT 0, REGNO integer DEFAULT 0, CCD bigint DEFAULT 0,
  DDATE integer DEFAULT 0, DENP integer DEFAULT 0, TANTO bigint DEFAULT 0,
  DATA2 integer DEFAULT 0, DATA3 integer DEFAULT 0, MEMO1 varchar(60));

-- sales slips (headers)
CREATE TABLE URTZT (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, DKUBN integer DEFAULT 0, KUBN integer DEFAULT 0,
  S_DATE integer DEFAULT 0, TENPO integer DEFAULT 0, REGNO integer DEFAULT 0, CCD bigint DEFAULT 0,
  DDATE integer DEFAULT 0, DENP integer DEFAULT 0, TANTO bigint DEFAULT 0, DATA1 integer DEFAULT 0,
  DATA2 integer DEFAULT 0, DATA3 integer DEFAULT 0, MEMO1 varchar(60), KYAKU bigint DEFAULT 0);

-- sales slip lines
CREATE TABLE URTZM (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, S_DATE integer DEFAULT 0, TENPO integer DEFAULT 0,
  KUBN integer DEFAULT 0, REGNO integer DEFAULT 0, DENP integer DEFAULT 0, GYO integer DEFAULT 0,
  JAN bigint DEFAULT 0, DDATE integer DEFAULT 0, TANTO bigint DEFAULT 0, KOSU integer DEFAULT 0,
  URKEIS integer DEFAULT 0, CCD bigint DEFAULT 0);

-- products
CREATE TABLE SYOHN (KAISYA integer, TENPO integer, CD bigint, NM varchar(60), PRIMARY KEY (KAISYA, TENPO, CD));

-- purchase slips (headers)
CREATE TABLE SITZT (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, ODATE integer DEFAULT 0, KUBN integer DEFAULT 0,
  S_DATE integer DEFAULT 0, TENPO integer DEFAULT 0, SIIRE integer DEFAULT 0, SEQ integer DEFAULT 0,
  DDATE integer DEFAULT 0, DENP integer DEFAULT 0, TANTO bigint DEFAULT 0, TKOSU integer DEFAULT 0,
  TDKEIN integer DEFAULT 0, MEMO varchar(60), SKEI integer DEFAULT 0, TKKEIN integer DEFAULT 0,
  TAXKKIN integer DEFAULT 0, TESURYO integer DEFAULT 0);

-- purchase slip lines
CREATE TABLE SITZM (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, S_DATE integer DEFAULT 0, TENPO integer DEFAULT 0,
  SEQ integer DEFAULT 0, GYO integer DEFAULT 0, KUBN integer DEFAULT 0, SIIRE integer DEFAULT 0,
  DDATE integer DEFAULT 0, DENP integer DEFAULT 0, TANTO bigint DEFAULT 0, HINBAN varchar(15));

-- transfer, expense and regrouping slips (one row a line)
CREATE TABLE IDOTZ (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, BGYO integer DEFAULT 0, KUBN integer DEFAULT 0,
  S_DATE integer DEFAULT 0, TENPO integer DEFAULT 0, SEQ integer DEFAULT 0, GYO integer DEFAULT 0,
  DDATE integer DEFAULT 0, DENP integer DEFAULT 0, TANTO bigint DEFAULT 0, ATEN integer DEFAULT 0,
  BUMON integer DEFAULT 0, SKUBN integer DEFAULT 0, FRKUBN bigint DEFAULT 0, MEMO varchar(60),
  NDATE integer DEFAULT 0, KOSU integer DEFAULT 0, UKEI integer DEFAULT 0);

-- stocktaking slips (one row a line)
CREATE TABLE TNATZ (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, BGYO integer DEFAULT 0, KUBN integer DEFAULT 0,
  SDATE integer DEFAULT 0, TENPO integer DEFAULT 0, HTNO integer DEFAULT 0, SEQ integer DEFAULT 0,
  GYO integer DEFAULT 0, DENP integer DEFAULT 0, TANTO bigint DEFAULT 0, SKUBN integer DEFAULT 0,
  TANA integer DEFAULT 0);

-- order slips (one row a line)
CREATE TABLE HACYU (
  KAISYA integer DEFAULT 0, DELDATE integer DEFAULT 0, KUBN integer DEFAULT 0, S_DATE integer DEFAULT 0,
  TENPO integer DEFAULT 0, SIIRE integer DEFAULT 0, DENP integer DEFAULT 0, GYO integer DEFAULT 0,
  NDATE integer DEFAULT 0, TANTO bigint DEFAULT 0, KOSU integer DEFAULT 0, SIKOSU integer DEFAULT 0,
  MEMO1 varchar(60));

-- order file
CREATE TABLE HACFL (
  KAISYA integer DEFAULT 0, KOSI integer DEFAULT 0, HAHOU integer DEFAULT 0, TENPO integer DEFAULT 0,
  SEQ integer DEFAULT 0, SDATE integer DEFAULT 0, NDATE integer DEFAULT 0, JAN bigint DEFAULT 0,
  SIIRE integer DEFAULT 0, TANTO bigint DEFAULT 0, KOSU integer DEFAULT 0, KUBN integer DEFAULT 0,
  IKUBN integer DEFAULT 0, MEMO1 varchar(60));

-- masters: stores, suppliers, staff, departments, names, customers, system settings
CREATE TABLE TENPO (KAISYA integer, CD integer, NM varchar(60), PRIMARY KEY (KAISYA, CD));
CREATE TABLE SIIRE (KAISYA integer, CD integer, NM varchar(60), PRIMARY KEY (KAISYA, CD));
CREATE TABLE TANTO (KAISYA integer, CD bigint, NM varchar(60), PRIMARY KEY (KAISYA, CD));
CREATE TABLE BUMON (KAISYA integer, CD integer, NM varchar(60), PRIMARY KEY (KAISYA, CD));
CREATE TABLE SNAME (KAISYA integer, MAIN integer, SUB bigint, NM varchar(60), PRIMARY KEY (KAISYA, MAIN, SUB));
CREATE TABLE KMF (KAISYA integer, CD bigint, CCD bigint, NM varchar(60), PRIMARY KEY (KAISYA, CD));
CREATE TABLE SYSTM (KAISYA integer PRIMARY KEY, URILOCK integer DEFAULT 0, SIRLOCK integer DEFAULT 0);

-- messages that the screens ask for by number
CREATE TABLE MSG (MSGNO integer PRIMARY KEY, MSG varchar(200));
INSERT INTO MSG VALUES
  (16, '訂正入力をしてください'),
  (18, '抽出データが多いため、表示に時間がかかります。'),
  (19, '条件を絞り込むことをお勧めします。'),
  (37, '抽出中です。しばらくお待ち下さい。'),
  (45, '抽出件数は'),
  (46, '件です。'),
  (51, '売上の締め済み月です。入力できません。'),
  (52, '仕入の締め済み月です。入力できません。');
