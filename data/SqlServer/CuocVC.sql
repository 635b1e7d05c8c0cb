-- SqlServer/CuocVC.mdb: the SQL Server database that the host hands 009_CuocVC as an open SqlConnection, served by the
-- SQL Server stand-in (stubs/SqlServer) from this SQLite file. Declared types give the SQL Server column types.
-- CuocBo: the browser driver versions (STT 1 older Windows, 2 Windows 10 and later) and the translator's copy button.
CREATE TABLE CuocBo (STT INT, Version NVARCHAR(50), Key1 NVARCHAR(255));
INSERT INTO CuocBo VALUES (1, '114.0.5735.90', '//button[@id=''copy'']');
INSERT INTO CuocBo VALUES (2, '120.0.6099.109', '//button[@id=''copy'']');

-- Fuel price lists (Petrolimex) and their prices with VAT: STT 1-5 petrol, 11-12 diesel (per litre), 21-23 mazut (per kg).
CREATE TABLE ThamChieuNL (STT SMALLINT, NgayBanHanh DATETIME, ThueVAT TINYINT);
INSERT INTO ThamChieuNL VALUES (1, '2023-12-21', 10);
INSERT INTO ThamChieuNL VALUES (2, '2024-02-01', 10);
INSERT INTO ThamChieuNL VALUES (3, '2024-06-20', 8);

CREATE TABLE GiaNL (BangGia SMALLINT, Vung TINYINT, STT SMALLINT, DonGia FLOAT);
INSERT INTO GiaNL VALUES (1, 1, 3, 21560), (1, 1, 12, 20350), (1, 1, 22, 16500);
INSERT INTO GiaNL VALUES (2, 1, 1, 24310), (2, 1, 3, 22000), (2, 1, 11, 20570), (2, 1, 12, 19800),
  (2, 1, 21, 17820), (2, 1, 22, 17600);
INSERT INTO GiaNL VALUES (2, 2, 1, 24790), (2, 2, 3, 22440), (2, 2, 11, 20990), (2, 2, 12, 20240),
  (2, 2, 21, 18150), (2, 2, 22, 17930);
INSERT INTO GiaNL VALUES (3, 1, 3, 21600), (3, 1, 12, 19440);

-- Electricity decisions and their prices before VAT: STT 0 the average retail price, 1-4 the voltage levels.
CREATE TABLE ThamChieuDien (STT SMALLINT, SoBanHanh NVARCHAR(50), NgayBanHanh DATETIME, CoQuanBanHanh NVARCHAR(255));
INSERT INTO ThamChieuDien VALUES (1, '648/QĐ-BCT', '2019-03-20', 'Bộ Công Thương');
INSERT INTO ThamChieuDien VALUES (2, '2941/QĐ-BCT', '2023-11-08', 'Bộ Công Thương');

CREATE TABLE GiaDien (BangGia SMALLINT, STT SMALLINT, DonGia FLOAT);
INSERT INTO GiaDien VALUES (1, 0, 1864.44), (1, 1, 1536), (1, 2, 1555), (1, 3, 1611), (1, 4, 1685);
INSERT INTO GiaDien VALUES (2, 0, 2006.79), (2, 1, 1609), (2, 2, 1629), (2, 3, 1675), (2, 4, 1809);
