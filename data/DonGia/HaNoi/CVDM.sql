-- DonGia/HaNoi/CVDM.mdb: the work items of the norm table (CV + Tinh.TenDM).
CREATE TABLE CVDM_1776 (MSCV TEXT(20) COLLATE NOCASE, TenCV TEXT(255) COLLATE NOCASE, DvTinh TEXT(20) COLLATE NOCASE);
INSERT INTO CVDM_1776 VALUES ('AB.11111', 'Đào móng bằng thủ công, đất cấp I', 'm3');
INSERT INTO CVDM_1776 VALUES ('AE.22111', 'Xây tường gạch chỉ, dày <= 33cm, vữa XM mác 75', 'm3');
INSERT INTO CVDM_1776 VALUES ('AF.11111', 'Bê tông lót móng, đá 1x2, mác 200', 'm3');
INSERT INTO CVDM_1776 VALUES ('AK.21224', 'Trát tường ngoài dày 1,5cm, vữa XM mác 75', 'm2');
INSERT INTO CVDM_1776 VALUES ('AM.11111', 'Tháo dỡ ván khuôn bằng thủ công', 'm2');
