-- DonGia/DaNang/GiaVL.mdb: Đà Nẵng's material prices, the base table and the published one (CSDL.TenBangGiaVLGoc
-- and TenBangGiaVLTb); 017's frmDoiXiCatDat reads fine sand from both (MaChuan 'CatMin', a name holding "2").
CREATE TABLE VL_DaNang_2024 (
  MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE, DGG DOUBLE,
  MaChuan TEXT(50) COLLATE NOCASE
);
INSERT INTO VL_DaNang_2024 VALUES ('V00001', 'Xi măng PC30', 'kg', 1400, 'XI30');
INSERT INTO VL_DaNang_2024 VALUES ('V00002', 'Cát vàng', 'm3', 330000, 'CATV');
INSERT INTO VL_DaNang_2024 VALUES ('V00007', 'Cát mịn ML = 0,7 - 1,4', 'm3', 190000, 'CatMin');
INSERT INTO VL_DaNang_2024 VALUES ('V00008', 'Cát mịn ML = 1,5 - 2', 'm3', 240000, 'CatMin');
CREATE TABLE VL_DaNang_2024_TB (
  MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE, DGG DOUBLE,
  MaChuan TEXT(50) COLLATE NOCASE
);
INSERT INTO VL_DaNang_2024_TB VALUES ('V00008', 'Cát mịn ML = 1,5 - 2', 'm3', 260000, 'CatMin');
-- Tinh.TenGiaVL of Đà Nẵng (008's editors switch to the province).
CREATE TABLE VL_DaNang_2023 (
  MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE, DGG DOUBLE,
  MaChuan TEXT(50) COLLATE NOCASE
);
INSERT INTO VL_DaNang_2023 VALUES ('V00001', 'Xi măng PC30', 'kg', 1400, '');
INSERT INTO VL_DaNang_2023 VALUES ('V00002', 'Cát vàng', 'm3', 330000, '');
