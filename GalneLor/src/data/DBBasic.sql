-- data\DBBasic.mdb: the last login, the stored SQL and the first trial counter (F09). The build turns this into
-- an SQLite file read through the Jet stand-in (stubs/OleDb).
CREATE TABLE tzMsetsystem (F01 TEXT DEFAULT '', F02 TEXT DEFAULT '', F03 TEXT DEFAULT '', F04 TEXT DEFAULT '',
  F05 TEXT DEFAULT '', F06 TEXT DEFAULT '', F07 INT DEFAULT 0, F08 INT DEFAULT 0, F09 INT DEFAULT 0,
  SQL1 TEXT DEFAULT '', SQL2 TEXT DEFAULT '', SQL3 TEXT DEFAULT '', SQL4 TEXT DEFAULT '', SQL5 TEXT DEFAULT '',
  SQL6 TEXT DEFAULT '', MSG80 TEXT DEFAULT '');
INSERT INTO tzMsetsystem (F01, F05, SQL1, SQL2, SQL3) VALUES ('主控台', '示例活动', 'SELECT * FROM tzMsysSetup',
  'SELECT A02,A03 FROM tzProject ORDER BY A03', 'SELECT * FROM tzSubject ORDER BY F02,FID');
