-- DinhMuc/DinhMuc/TDVT.mdb: the shared material dictionary (Tinh.TenTDVT with sPath part 3 "D"): code, name, unit,
-- density, grade and group.
CREATE TABLE TDVT (
  MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE,
  TyTrongVL DOUBLE, BacHang INT, Nhom TEXT(20) COLLATE NOCASE
);
INSERT INTO TDVT VALUES ('V00001', 'Xi măng PC30', 'kg', 0.001, 1, 'XM');
INSERT INTO TDVT VALUES ('V00002', 'Cát vàng', 'm3', 1.45, 1, 'CAT');
INSERT INTO TDVT VALUES ('V00003', 'Nước', 'lít', 0.001, 0, 'NUOC');
INSERT INTO TDVT VALUES ('V00004', 'Đá 1x2', 'm3', 1.6, 1, 'DA');
INSERT INTO TDVT VALUES ('V00005', 'Cát mịn ML 1,5-2,0', 'm3', 1.4, 1, 'CAT');
