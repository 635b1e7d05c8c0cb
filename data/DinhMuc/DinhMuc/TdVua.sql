-- DinhMuc/DinhMuc/TdVua.mdb: the material codes that are mortars.
CREATE TABLE TdVua (MSVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE);
INSERT INTO TdVua VALUES ('V10001', 'Vữa bê tông');
INSERT INTO TdVua VALUES ('V10002', 'Vữa xi măng cát');
