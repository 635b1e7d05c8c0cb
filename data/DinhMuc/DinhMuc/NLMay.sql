-- DinhMuc/DinhMuc/NLMay.mdb: the machine and wage rules (ThamChieu, LuatTinhMay), the standard allowances
-- (PhuCapChuan), the operator crews of each machine (NC_May1134) with their wage coefficients (HeSoLuong_TT05),
-- and the machines' fuel norms (NhienLieu_1134). Text is compared without regard to case, as Jet compares it.
CREATE TABLE ThamChieu (
  TenBangLuong TEXT(50) COLLATE NOCASE, TenBangHeSoLuong TEXT(50) COLLATE NOCASE,
  LuatTinhLuong INT, LuatTinhMay INT, SelectedIndexLuong INT
);
INSERT INTO ThamChieu VALUES ('NC_May1134', 'HeSoLuong_TT05', 3, 2, 4);
INSERT INTO ThamChieu VALUES ('NC_May1134', 'HeSoLuong_TT05', 2, 2, 3);

CREATE TABLE LuatTinhMay (
  STT INT, Luat TEXT(100) COLLATE NOCASE, TenBangNhienLieu TEXT(50) COLLATE NOCASE,
  TenBangDanhSachMay TEXT(50) COLLATE NOCASE
);
INSERT INTO LuatTinhMay VALUES (1, 'Thông tư 06/2010/TT-BXD', 'NhienLieu_0610', 'DanhSachMay_0610');
INSERT INTO LuatTinhMay VALUES (2, 'Định mức 1134/2015/QĐ-BXD', 'NhienLieu_1134', 'DanhSachMay_1134');

CREATE TABLE PhuCapChuan (STT INT, TenPhuCap TEXT(100) COLLATE NOCASE, TyLe DOUBLE, TinhTheo TEXT(2) COLLATE NOCASE);
INSERT INTO PhuCapChuan VALUES (1, 'Phụ cấp lưu động', 20, 'C');
INSERT INTO PhuCapChuan VALUES (2, 'Phụ cấp không ổn định sản xuất', 10, 'CB');

CREATE TABLE NC_May1134 (MaNC TEXT(20) COLLATE NOCASE, SoCong DOUBLE, MaChuan TEXT(20) COLLATE NOCASE, STT INT);
INSERT INTO NC_May1134 VALUES ('N1.4/7', 1, 'M101', 1);
INSERT INTO NC_May1134 VALUES ('N1.3/7', 1, 'M201', 1);
INSERT INTO NC_May1134 VALUES ('N1.3/7', 1, 'M301', 1);
INSERT INTO NC_May1134 VALUES ('N1.5/7', 1, 'M301', 2);

CREATE TABLE HeSoLuong_TT05 (MaNC TEXT(20) COLLATE NOCASE, TenNC TEXT(100) COLLATE NOCASE, HeSoLuong DOUBLE, HeSoLuongBQ DOUBLE);
INSERT INTO HeSoLuong_TT05 VALUES ('N1.3/7', 'Thợ vận hành máy 3/7', 2.16, 2.16);
INSERT INTO HeSoLuong_TT05 VALUES ('N1.4/7', 'Thợ vận hành máy 4/7', 2.55, 2.55);
INSERT INTO HeSoLuong_TT05 VALUES ('N1.5/7', 'Thợ vận hành máy 5/7', 3.01, 3.01);

CREATE TABLE NhienLieu_1134 (MaChuan TEXT(20) COLLATE NOCASE, MaSo INT, DinhMuc DOUBLE);
INSERT INTO NhienLieu_1134 VALUES ('M101', 2, 83);
INSERT INTO NhienLieu_1134 VALUES ('M201', 3, 10.8);
INSERT INTO NhienLieu_1134 VALUES ('M301', 2, 45);
INSERT INTO NhienLieu_1134 VALUES ('M301', 1, 5);
INSERT INTO NhienLieu_1134 VALUES ('M301', 3, 12);
