-- DonGia/HaNoi/Cuocvc.mdb: the province's transport-rate tables (*_CVC: PTVC, CuLy, LoaiDuong, Cuoc, in that order,
-- the INSERTs are positional), the register of rate tables (ThamChieu, Loai 1 = listed) and the special rates (*_DB).
CREATE TABLE ThamChieu (
  STT INT, TenBangCuocVC TEXT(100) COLLATE NOCASE, TenBangLoaiDuong TEXT(100) COLLATE NOCASE, Loai INT,
  GiaDiezel DOUBLE, TenBangHeSoNL TEXT(100) COLLATE NOCASE, ThueVAT DOUBLE
);
INSERT INTO ThamChieu VALUES (1, 'DuongBo_CVC', '', 1, 20500, 'HeSoNL', 10);

CREATE TABLE DuongBo_CVC (PTVC TEXT(255) COLLATE NOCASE, CuLy SINGLE, LoaiDuong TEXT(100) COLLATE NOCASE, Cuoc DOUBLE);
INSERT INTO DuongBo_CVC VALUES ('Ô tô 5T', 1, '1', 7500.5);
INSERT INTO DuongBo_CVC VALUES ('Ô tô 5T', 10, '1', 2850);
INSERT INTO DuongBo_CVC VALUES ('Ô tô 5T', 10, '2', 3400);
INSERT INTO DuongBo_CVC VALUES ('Ô tô 10T', 1, '1', 6200);
INSERT INTO DuongBo_CVC VALUES ('Ô tô 10T', 20, '3', 2100.25);

CREATE TABLE DuongBo_DB (Ma TEXT(50) COLLATE NOCASE, Ten TEXT COLLATE NOCASE, GiaTri DOUBLE, DonVi TEXT(5) COLLATE NOCASE);
INSERT INTO DuongBo_DB VALUES ('B1', 'Bốc xếp thủ công lên xe', 15, '%');
INSERT INTO DuongBo_DB VALUES ('B2', 'Vận chuyển hàng cồng kềnh', 30, '%');
INSERT INTO DuongBo_DB VALUES ('C1', 'Phí qua cầu phà', 25000, '®ång');
