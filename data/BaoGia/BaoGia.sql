-- BaoGia/BaoGia.mdb: the vendor's quote database that stubs/QuoteServer serves as /BaoGia/BaoGia.zip and 003_BaoGia
-- saves as Templates\BaoGia.vtu: quotes (BaoGia; ChungLoai 1 = material, 2 = construction machine), suppliers
-- (NhaCungCap) and provinces (Tinh).
CREATE TABLE BaoGia (
  STT INTEGER PRIMARY KEY, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(50) COLLATE NOCASE, SoLuong DOUBLE,
  DonGia DOUBLE, NgayBaoGia DATETIME, NhaCungCap TEXT(20) COLLATE NOCASE, Tinh TEXT(20) COLLATE NOCASE,
  ChungLoai INT, MSVT TEXT(20) COLLATE NOCASE
);
INSERT INTO BaoGia VALUES (1, 'Xi măng PCB40', 'tấn', 1, 1650000, '2024-03-01 00:00:00', 'NCC01', 'HN', 1, 'V0001');
INSERT INTO BaoGia VALUES (2, 'Xi măng PCB40', 'tấn', 1, 1580000, '2024-03-05 00:00:00', 'NCC02', 'DN', 1, 'V0001');
INSERT INTO BaoGia VALUES (3, 'Thép tròn D10', 'kg', 1000, 15200, '2024-03-02 00:00:00', 'NCC01', 'HN', 1, 'V0102');
INSERT INTO BaoGia VALUES (4, 'Cát vàng', 'm3', 1, 420000, '2024-02-20 00:00:00', 'NCC03', 'HCM', 1, 'V0210');
INSERT INTO BaoGia VALUES (5, 'Gạch chỉ 6,5x10,5x22', '1000 viên', 1, 1350000, '2024-02-25 00:00:00', 'NCC02', 'DN', 1, 'V0305');
INSERT INTO BaoGia VALUES (6, 'Máy đào 1,25m3', 'ca', 1, 3250000, '2024-03-03 00:00:00', 'NCC03', 'HCM', 2, 'M0101');
INSERT INTO BaoGia VALUES (7, 'Máy trộn bê tông 250l', 'ca', 1, 285000, '2024-03-04 00:00:00', 'NCC01', 'HN', 2, 'M0203');

CREATE TABLE NhaCungCap (
  MaSo TEXT(20) COLLATE NOCASE, TenDonVi TEXT(255) COLLATE NOCASE, DiaChiGiaoDich TEXT(255), DienThoai1 TEXT(30),
  DienThoai2 TEXT(30), DienThoai3 TEXT(30), Fax TEXT(30), NguoiLienHe1 TEXT(100), NguoiLienHe2 TEXT(100),
  NguoiLienHe3 TEXT(100), Mobile1 TEXT(30), Mobile2 TEXT(30), Mobile3 TEXT(30), Email TEXT(100), WebSite TEXT(100),
  Tinh TEXT(20) COLLATE NOCASE, ThanhPho TEXT(100)
);
INSERT INTO NhaCungCap VALUES ('NCC01', 'Công ty Vật tư Xây dựng Hà Nội', '12 Láng Hạ, Đống Đa', '024 3100 0001', '', '',
  '024 3100 0002', 'Nguyễn Văn An', 'Trần Thị Bình', '', '0901 000 001', '0901 000 002', '', 'kinhdoanh@vtxdhn.vn',
  'vtxdhn.vn', 'HN', 'Hà Nội');
INSERT INTO NhaCungCap VALUES ('NCC02', 'Công ty Xi măng Miền Trung', '5 Nguyễn Văn Linh, Hải Châu', '0236 350 0001', '',
  '', '', 'Lê Văn Cường', '', '', '0905 000 003', '', '', 'banhang@ximangmt.vn', 'ximangmt.vn', 'DN', 'Đà Nẵng');
INSERT INTO NhaCungCap VALUES ('NCC03', 'Công ty Máy Xây dựng Phương Nam', '88 Điện Biên Phủ, Bình Thạnh', '028 3800 0001',
  '028 3800 0002', '', '', 'Phạm Thị Dung', 'Võ Văn Em', '', '0908 000 004', '0908 000 005', '', 'lienhe@mxdpn.vn',
  'mxdpn.vn', 'HCM', 'Hồ Chí Minh');

CREATE TABLE Tinh (MaSo TEXT(20) COLLATE NOCASE, TenTinh TEXT(100) COLLATE NOCASE);
INSERT INTO Tinh VALUES ('HN', 'Hà Nội');
INSERT INTO Tinh VALUES ('DN', 'Đà Nẵng');
INSERT INTO Tinh VALUES ('HCM', 'Hồ Chí Minh');
