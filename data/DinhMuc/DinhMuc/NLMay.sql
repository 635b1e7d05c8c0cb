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

-- The wage rules (LuatTinhLuong) and the lists of standard labour codes (MaNC, TenNC) they name, and the lists of
-- standard machine codes (MaChuan, TenMay) that LuatTinhMay names: the standard-code picker's lists.
CREATE TABLE LuatTinhLuong (STT INT, Luat TEXT(100) COLLATE NOCASE, TenBangDanhSachNC TEXT(50) COLLATE NOCASE);
INSERT INTO LuatTinhLuong VALUES (1, 'Nghị định 205/2004/NĐ-CP', 'DsNC_205_2004');
INSERT INTO LuatTinhLuong VALUES (3, 'Thông tư 05/2016/TT-BXD', 'DsNC_05_2016');
CREATE TABLE DsNC_205_2004 (MaNC TEXT(20) COLLATE NOCASE, TenNC TEXT(255) COLLATE NOCASE);
INSERT INTO DsNC_205_2004 VALUES ('N1.3507', 'Nhân công bậc 3,5/7 - Nhóm I');
INSERT INTO DsNC_205_2004 VALUES ('N1.4007', 'Nhân công bậc 4,0/7 - Nhóm I');
INSERT INTO DsNC_205_2004 VALUES ('B4.0', 'Thợ lặn bậc 4,0/4');
CREATE TABLE DsNC_05_2016 (MaNC TEXT(20) COLLATE NOCASE, TenNC TEXT(255) COLLATE NOCASE);
INSERT INTO DsNC_05_2016 VALUES ('N3.3507', 'Nhân công bậc 3,5/7 - Nhóm 3');
INSERT INTO DsNC_05_2016 VALUES ('N3.4007', 'Nhân công bậc 4,0/7 - Nhóm 3');
INSERT INTO DsNC_05_2016 VALUES ('B2.0', 'Thợ lặn bậc 2,0/4');
CREATE TABLE DanhSachMay_0610 (MaChuan TEXT(20) COLLATE NOCASE, TenMay TEXT(255) COLLATE NOCASE);
INSERT INTO DanhSachMay_0610 VALUES ('M101', 'Máy đào một gầu bánh xích 0,4 m3');
INSERT INTO DanhSachMay_0610 VALUES ('M201', 'Máy trộn bê tông 250 lít');
CREATE TABLE DanhSachMay_1134 (MaChuan TEXT(20) COLLATE NOCASE, TenMay TEXT(255) COLLATE NOCASE);
INSERT INTO DanhSachMay_1134 VALUES ('M101', 'Máy đào một gầu bánh xích 0,8 m3');
INSERT INTO DanhSachMay_1134 VALUES ('M201', 'Máy trộn bê tông 250 lít');
INSERT INTO DanhSachMay_1134 VALUES ('M301', 'Ô tô tự đổ 7 tấn');
