-- DonGia/HaNoi/GiaNhienLieu.mdb: the fuel prices, base (GiaGoc) and current (GiaHienTai), keyed on MaSo.
-- Rows are kept in the order they were entered, not by MaSo, as a Jet table keeps them.
CREATE TABLE GiaGoc (MaSo INT UNIQUE, Ten TEXT(15), DonVi TEXT(5), DonGia DOUBLE);
INSERT INTO GiaGoc VALUES (3, 'Điện', 'kWh', 1800);
INSERT INTO GiaGoc VALUES (1, 'Xăng', 'lít', 20000);
INSERT INTO GiaGoc VALUES (2, 'Diesel', 'lít', 18000);

CREATE TABLE GiaHienTai (MaSo INT UNIQUE, Ten TEXT(15), DonVi TEXT(5), DonGia DOUBLE);
INSERT INTO GiaHienTai VALUES (3, 'Điện', 'kWh', 2100);
INSERT INTO GiaHienTai VALUES (1, 'Xăng', 'lít', 22500);
INSERT INTO GiaHienTai VALUES (2, 'Diesel', 'lít', 20500);
