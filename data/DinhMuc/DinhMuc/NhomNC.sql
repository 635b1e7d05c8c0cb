-- DinhMuc/DinhMuc/NhomNC.mdb: the list of labour-group tables (ThamChieu) that the reference editor offers.
CREATE TABLE ThamChieu (STT INT, TenBangNhomNC TEXT(50) COLLATE NOCASE);
INSERT INTO ThamChieu VALUES (1, 'NhomNC_2016');
INSERT INTO ThamChieu VALUES (2, 'NhomNC_2023');
