-- DonGia/HaNoi/PLVua.mdb: Hà Nội's own mortar appendix tables, laid out as the shared one.
CREATE TABLE PLV_HaNoi (
  MSPLV TEXT(20) COLLATE NOCASE, TenPLV TEXT(255) COLLATE NOCASE, DonVi TEXT(20) COLLATE NOCASE,
  MaVT TEXT(20) COLLATE NOCASE, HP DOUBLE, STT INT, TinhTP TEXT(20) COLLATE NOCASE
);
INSERT INTO PLV_HaNoi VALUES ('B2213', 'Vữa tam hợp cát mịn ML>2, mác 50', 'm3', 'V00001', 180, 51, 'Chung');
