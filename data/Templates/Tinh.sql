-- Templates/Tinh.mdb: the provinces' reference table (Tinh), the current wage levels (MucLuong) and the allowance
-- rates (TyLePhuCap). Text is compared without regard to case, as Jet compares it.
CREATE TABLE Tinh (
  STT INT, Loai TEXT(10) COLLATE NOCASE, TenDG TEXT(50) COLLATE NOCASE, TenDM TEXT(50) COLLATE NOCASE,
  TenGiaVL TEXT(50) COLLATE NOCASE, TenGiaNC TEXT(50) COLLATE NOCASE, TenLuongCB TEXT(50) COLLATE NOCASE,
  TenNhomNC TEXT(50) COLLATE NOCASE, TenGiaM TEXT(50) COLLATE NOCASE, TenPLV TEXT(50) COLLATE NOCASE,
  TenTDVT TEXT(50) COLLATE NOCASE, TdNhom TEXT(50) COLLATE NOCASE, LoaiDinhMuc INT, So_BH TEXT(50) COLLATE NOCASE,
  ThuMuc TEXT(50) COLLATE NOCASE, Ten_Tinh TEXT(50) COLLATE NOCASE, sPath TEXT(50) COLLATE NOCASE,
  Chon BIT, Status BIT, LuongChung DOUBLE, LuongVung DOUBLE, LanPhuCap INT, Dot INT, LinkDG TEXT(255),
  ID INTEGER PRIMARY KEY
);
INSERT INTO Tinh VALUES (1, 1, 'DG_HaNoi_2023', 'DM_1776', 'VL_HaNoi_2023', 'NC_HaNoi_2023', 'LuongCB_2023',
  'NhomNC_2023', 'M_HaNoi_2023', 'PLV_1776', 'TDVT', 'TDN_1776', 1, '', 'HaNoi', 'Hà Nội', 'C,D,D,C,C,D',
  1, 1, 1800000, 4680000, 1, 1, '', 1);
INSERT INTO Tinh VALUES (2, 1, 'DG_DaNang_2023', 'DM_1776', 'VL_DaNang_2023', 'NC_DaNang_2023', 'LuongCB_2023',
  'NhomNC_2023', 'M_DaNang_2023', 'PLV_1776', 'TDVT', 'TDN_1776', 1, '', 'DaNang', 'Đà Nẵng', 'D,D,D,D,D,D',
  1, 1, 1800000, 4160000, 1, 1, '', 2);
INSERT INTO Tinh VALUES (3, 1, 'DG_HoChiMinh_2023', 'DM_1776', 'VL_HoChiMinh_2023', 'NC_HoChiMinh_2023', 'LuongCB_2023',
  'NhomNC_2023', 'M_HoChiMinh_2023', 'PLV_1776', 'TDVT', 'TDN_1776', 1, '', 'HoChiMinh', 'Hồ Chí Minh', 'D,D,D,D,D,D',
  0, 1, 1800000, 4680000, 1, 1, '', 3);
INSERT INTO Tinh VALUES (2, 1, 'DG_HaNoi_2023', 'DM_1776', 'VL_HaNoi_2023', 'NC_HaNoi_2023', 'LuongCB_2023',
  'NhomNC_2023', 'M_HaNoi_2023', 'PLV_1776', 'TDVT', 'TDN_HaNoi', 1, '', 'HaNoi', 'Hà Nội', 'C,D,D,C,C,T',
  1, 1, 1800000, 4680000, 1, 1, '', 5);

CREATE TABLE MucLuong (LuongChung DOUBLE, LuongVung DOUBLE, SoNgay INT);
INSERT INTO MucLuong VALUES (1800000, 4680000, 26);

CREATE TABLE TyLePhuCap (
  STT INT, Tinh TEXT(50) COLLATE NOCASE, TenPhuCap TEXT(100) COLLATE NOCASE, TyLe DOUBLE,
  TinhTheo TEXT(2) COLLATE NOCASE, LanPhuCap INT, AutoID INTEGER PRIMARY KEY
);
INSERT INTO TyLePhuCap VALUES (1, 'HaNoi', 'Phụ cấp lưu động', 20, 'C', 1, 1);
INSERT INTO TyLePhuCap VALUES (2, 'HaNoi', 'Phụ cấp khu vực', 10, 'C', 1, 2);
INSERT INTO TyLePhuCap VALUES (3, 'HaNoi', 'Phụ cấp không ổn định sản xuất', 10, 'CB', 1, 3);

-- The 2020 price table of Hà Nội: its wage levels are the base wages (LuongChungGoc, LuongVungGoc) of 007's sheet.
INSERT INTO Tinh VALUES (0, 1, 'DG_HaNoi_2020', 'DM_1776', 'VL_HaNoi_2020', 'NC_HaNoi_2020', 'LuongCB_2020',
  'NhomNC_2020', 'M_HaNoi_2020', 'PLV_1776', 'TDVT', 'TDN_1776', 1, '', 'HaNoi', 'Hà Nội', 'D,D,D,D,D,D',
  0, 1, 1490000, 3980000, 1, 1, '', 4);

-- Links: web addresses the parts open; 009's price picker takes the two after STT 1 (fuel, then electricity).
CREATE TABLE Links (STT INT, Website TEXT(255));
INSERT INTO Links VALUES (1, 'http://127.0.0.1:18016/');
INSERT INTO Links VALUES (2, 'http://127.0.0.1:18016/xang-dau');
INSERT INTO Links VALUES (3, 'http://127.0.0.1:18016/gia-dien');
