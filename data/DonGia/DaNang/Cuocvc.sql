-- DonGia/DaNang/Cuocvc.mdb: the province's transport-rate tables and their register ThamChieu (see DonGia/HaNoi).
CREATE TABLE ThamChieu (
  STT INT, TenBangCuocVC TEXT(100) COLLATE NOCASE, TenBangLoaiDuong TEXT(100) COLLATE NOCASE, Loai INT,
  GiaDiezel DOUBLE, TenBangHeSoNL TEXT(100) COLLATE NOCASE, ThueVAT DOUBLE
);
INSERT INTO ThamChieu VALUES (1, 'DaNang_CVC', '', 1, 20300, 'HeSoNL', 10);

CREATE TABLE DaNang_CVC (PTVC TEXT(255) COLLATE NOCASE, CuLy SINGLE, LoaiDuong TEXT(100) COLLATE NOCASE, Cuoc DOUBLE);
INSERT INTO DaNang_CVC VALUES ('Ô tô 7T', 5, '2', 3100);
