-- DonGia/HaNoi/TDVT.mdb: Hà Nội's own material dictionary tables, laid out as the shared one.
CREATE TABLE TDVT_HaNoi (
  MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE,
  TyTrongVL DOUBLE, BacHang INT, Nhom TEXT(20) COLLATE NOCASE
);
INSERT INTO TDVT_HaNoi VALUES ('V10001', 'Gạch chỉ 6,5x10,5x22', 'viên', 0.0023, 2, 'GACH');
