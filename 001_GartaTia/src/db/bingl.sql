-- bingl.db: the cases (huanze, CaseDetail) and the symptom lists that rank them (KeyItem, EmergencyItem).
-- Numbers default to 0 and Yes/No to No, as in Jet; True is stored as Jet's -1.
CREATE TABLE huanze (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  BinglID TEXT(50), name TEXT(50), xingb TEXT(2), wet INTEGER DEFAULT 0, Birthday DATETIME,
  BornAddr TEXT(200), address TEXT(200), Postcode TEXT(50), telcode TEXT(20),
  body_mainzs TEXT(50), body_nextzs TEXT(255), numyao INTEGER DEFAULT 0, DrName TEXT(50),
  jzhendate DATETIME, bianz TEXT(255), xyzhend TEXT(255), xyzdname TEXT(255), jjz TEXT(255),
  GuoMin TEXT, chufang TEXT, Jiliang SMALLINT DEFAULT 0, Price TEXT(10), [Catalog] SMALLINT DEFAULT 0
);
CREATE TABLE CaseDetail (
  CaseID INTEGER PRIMARY KEY AUTOINCREMENT,
  ZhengSu TEXT(50), BingCheng_year SMALLINT DEFAULT 0, BingCheng_months SMALLINT DEFAULT 0,
  BingCheng_days SMALLINT DEFAULT 0, Details1 TEXT(255), Details2 TEXT(255),
  IsSerious BOOLEAN DEFAULT 0, [Level] SMALLINT DEFAULT 0, Id INTEGER DEFAULT 0
);
CREATE TABLE KeyItem (CaseItem TEXT(50));
CREATE TABLE EmergencyItem (CaseItem TEXT(50));
INSERT INTO KeyItem VALUES ('发热'), ('咳嗽'), ('头痛'), ('腹痛'), ('失眠');
INSERT INTO EmergencyItem VALUES ('胸痛'), ('呼吸困难'), ('昏迷'), ('抽搐'), ('咯血');
