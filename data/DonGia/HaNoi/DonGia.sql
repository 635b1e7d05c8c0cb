-- DonGia/HaNoi/DonGia.mdb: Hà Nội's unit prices (Tinh.TenDG): price code, norm code, mortar code (PLV), name, unit,
-- material, auxiliary material, labour and machine prices, and the name without diacritics.
CREATE TABLE DG_HaNoi_2023 (
  MSCV TEXT(20) COLLATE NOCASE, MSDM TEXT(20) COLLATE NOCASE, PLV TEXT(20) COLLATE NOCASE,
  TenCV TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE, DgVL DOUBLE, DgVLP DOUBLE, DgNC DOUBLE,
  DgMXD DOUBLE, TenCV_KD TEXT(255) COLLATE NOCASE
);
INSERT INTO DG_HaNoi_2023 VALUES ('AB.11111', 'AB.11111', '', 'Đào móng bằng thủ công, đất cấp I', 'm3',
  0, 0, 110400, 0, 'Dao mong bang thu cong, dat cap I');
INSERT INTO DG_HaNoi_2023 VALUES ('AE.22111', 'AE.22111', 'B1213', 'Xây tường gạch chỉ, dày <= 33cm, vữa XM mác 75',
  'm3', 800000, 0, 480000, 10800, 'Xay tuong gach chi, day <= 33cm, vua XM mac 75');
INSERT INTO DG_HaNoi_2023 VALUES ('AF.11111', 'AF.11111', 'C1234', 'Bê tông lót móng, đá 1x2, mác 200', 'm3',
  1000000, 0, 326600, 46300, 'Be tong lot mong, da 1x2, mac 200');
INSERT INTO DG_HaNoi_2023 VALUES ('AK.21224', 'AK.21224', 'B1213', 'Trát tường ngoài dày 1,5cm, vữa XM mác 75', 'm2',
  10765, 200, 65000, 0, 'Trat tuong ngoai day 1,5cm, vua XM mac 75');
INSERT INTO DG_HaNoi_2023 VALUES ('AK.21225', 'AK.21224', 'B2213', 'Trát tường ngoài dày 1,5cm, vữa XM mác 75, PC40',
  'm2', 0, 200, 65000, 0, 'Trat tuong ngoai day 1,5cm, vua XM mac 75, PC40');
