-- DonGia/HaNoi/GiaM.mdb: the province's machine-shift prices (table named in Tinh.TenGiaM), with the driver's wage.
CREATE TABLE M_HaNoi_2023 (
  MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE, DGG DOUBLE,
  LuongTho DOUBLE, MaChuan TEXT(10) COLLATE NOCASE
);
INSERT INTO M_HaNoi_2023 VALUES ('M0101', 'Máy trộn bê tông 250 lít', 'ca', 300000, 0, 'M106.0101');
INSERT INTO M_HaNoi_2023 VALUES ('M0201', 'Máy đầm dùi 1,5 kW', 'ca', 200000, 0, 'M112.0101');
INSERT INTO M_HaNoi_2023 VALUES ('M0301', 'Ô tô tự đổ 7 tấn', 'ca', 1500000, 0, '');
