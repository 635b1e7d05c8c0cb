-- DonGia/HaNoi/GiaNC.mdb: the province's labour rates (table named in Tinh.TenGiaNC).
CREATE TABLE NC_HaNoi_2023 (
  MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE, DGG DOUBLE,
  MaChuan TEXT(10) COLLATE NOCASE
);
INSERT INTO NC_HaNoi_2023 VALUES ('N1307', 'Nhân công bậc 3,0/7 - Nhóm 1', 'công', 230000, 'N1.3,0/7');
INSERT INTO NC_HaNoi_2023 VALUES ('N1357', 'Nhân công bậc 3,5/7 - Nhóm 1', 'công', 250000, '');
