-- DonGia/HaNoi/LuongCB.mdb: the wage tables the province publishes (ThamChieu names each with its region table
-- and its rule), one wage table by operator code and region, and its region table of districts.
CREATE TABLE ThamChieu (
  STT INT, TenBangLuong TEXT(50) COLLATE NOCASE, TenBangVung TEXT(50) COLLATE NOCASE, LuatTinhLuong INT,
  TinhMucLuongDauVao BIT, LuongTheoThang BIT, Vung_KhuVuc TEXT(20) COLLATE NOCASE
);
INSERT INTO ThamChieu VALUES (1, 'Luong_HaNoi_2024', 'Vung_HaNoi', 3, 0, 0, 'Vùng');

CREATE TABLE Luong_HaNoi_2024 (Luong DOUBLE, NhomNC TEXT(10) COLLATE NOCASE, MaNC TEXT(20) COLLATE NOCASE, Vung INT);
INSERT INTO Luong_HaNoi_2024 VALUES (420000, 'N1', 'N1.3/7', 1);
INSERT INTO Luong_HaNoi_2024 VALUES (480000, 'N1', 'N1.4/7', 1);
INSERT INTO Luong_HaNoi_2024 VALUES (560000, 'N1', 'N1.5/7', 1);
INSERT INTO Luong_HaNoi_2024 VALUES (390000, 'N1', 'N1.3/7', 2);
INSERT INTO Luong_HaNoi_2024 VALUES (450000, 'N1', 'N1.4/7', 2);
INSERT INTO Luong_HaNoi_2024 VALUES (520000, 'N1', 'N1.5/7', 2);

CREATE TABLE Vung_HaNoi (Huyen TEXT(50) COLLATE NOCASE, Vung INT);
INSERT INTO Vung_HaNoi VALUES ('Ba Đình', 1);
INSERT INTO Vung_HaNoi VALUES ('Sóc Sơn', 2);
