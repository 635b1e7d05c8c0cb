-- DinhMuc/DinhMuc/ChuyenDoiVua.mdb: the mortar and concrete mixes by norm set (ChuyenDoiDoSut1776_2007 and, for
-- norm type 2 on, ChuyenDoiDoSut10_2019): cement PC40 or not, grade, slump (DoSut), aggregate or sand size (DaCat,
-- 1 to 5 for concrete codes C…, 1 to 3 for mortar codes B…) and lime mortar (TamHop).
CREATE TABLE ChuyenDoiDoSut1776_2007 (
  MaPLV TEXT(20) COLLATE NOCASE, PC40 BIT, MacVua INT, DoSut INT, DaCat INT, TamHop BIT
);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('C1234', 0, 200, 2, 2, 0);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('C1244', 0, 200, 2, 3, 0);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('C1334', 0, 200, 3, 2, 0);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('C2234', 1, 200, 2, 2, 0);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('B1213', 0, 75, 0, 1, 0);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('B1223', 0, 75, 0, 2, 0);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('B2213', 0, 75, 0, 1, 1);
INSERT INTO ChuyenDoiDoSut1776_2007 VALUES ('B2223', 0, 75, 0, 2, 1);
CREATE TABLE ChuyenDoiDoSut10_2019 (
  MaPLV TEXT(20) COLLATE NOCASE, PC40 BIT, MacVua INT, DoSut INT, DaCat INT, TamHop BIT
);
INSERT INTO ChuyenDoiDoSut10_2019 VALUES ('C3120', 1, 250, 2, 2, 0);
INSERT INTO ChuyenDoiDoSut10_2019 VALUES ('C3130', 1, 250, 2, 3, 0);
INSERT INTO ChuyenDoiDoSut10_2019 VALUES ('C3220', 1, 250, 3, 2, 0);
