-- DinhMuc/DinhMuc/PLVua.mdb: the shared mortar appendix (Tinh.TenPLV with sPath part 2 "D"): each code (MSPLV) with
-- its materials (MaVT, quantity HP), one row a material.
CREATE TABLE PLV_1776 (
  MSPLV TEXT(20) COLLATE NOCASE, TenPLV TEXT(255) COLLATE NOCASE, DonVi TEXT(20) COLLATE NOCASE,
  MaVT TEXT(20) COLLATE NOCASE, HP DOUBLE, STT INT, TinhTP TEXT(20) COLLATE NOCASE
);
INSERT INTO PLV_1776 VALUES ('B1213', 'Vữa xi măng cát mịn ML>2, mác 75', 'm3', 'V00001', 247, 51, 'Chung');
INSERT INTO PLV_1776 VALUES ('B1213', 'Vữa xi măng cát mịn ML>2, mác 75', 'm3', 'V00005', 1.09, 52, 'Chung');
INSERT INTO PLV_1776 VALUES ('B1213', 'Vữa xi măng cát mịn ML>2, mác 75', 'm3', 'V00003', 260, 53, 'Chung');
INSERT INTO PLV_1776 VALUES ('C1234', 'Vữa bê tông đá 1x2, mác 200', 'm3', 'V00001', 350, 51, 'Chung');
INSERT INTO PLV_1776 VALUES ('C1234', 'Vữa bê tông đá 1x2, mác 200', 'm3', 'V00002', 0.48, 52, 'Chung');
INSERT INTO PLV_1776 VALUES ('C1234', 'Vữa bê tông đá 1x2, mác 200', 'm3', 'V00004', 0.9, 53, 'Chung');
INSERT INTO PLV_1776 VALUES ('C1234', 'Vữa bê tông đá 1x2, mác 200', 'm3', 'V00003', 185, 54, 'Chung');
INSERT INTO PLV_1776 VALUES ('C1244', 'Vữa bê tông đá 2x4, mác 200', 'm3', 'V00001', 330, 51, 'Chung');
