-- DinhMuc/DinhMuc/TdNhom.mdb: the shared group dictionaries (Tinh.TdNhom with sPath part 6 "D"). One table holds
-- chapters (Loai 1, MaChuong = Ma), sections (Loai 2, MaMuc = Ma) and groups (Loai 3); NoiDung and GhiChu are RTF.
CREATE TABLE TDN_1776 (
  STT INT, Ma TEXT(50) COLLATE NOCASE, Ten TEXT(255) COLLATE NOCASE, NoiDung TEXT, GhiChu TEXT, Loai INT,
  MaChuong TEXT(50) COLLATE NOCASE, MaMuc TEXT(50) COLLATE NOCASE
);
INSERT INTO TDN_1776 VALUES (0, 'AA', 'Công tác chuẩn bị mặt bằng xây dựng',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 Ph\u225?t r\u7915?ng, ph\u225? d\u7905?, d\u7885?n m\u7863?t b\u7857?ng.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 1, 'AA', '');
INSERT INTO TDN_1776 VALUES (0, 'AB', 'Công tác đào, đắp đất, đá, cát',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \u272?\u7845?t \u273?\u432?\u7907?c ph\u226?n theo c\u7845?p \u273?\u7845?t.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 Kh\u7889?i l\u432?\u7907?ng \u273?o theo thi\u7871?t k\u7871?.\par}', 1, 'AB', '');
INSERT INTO TDN_1776 VALUES (0, 'AF', 'Công tác bê tông tại chỗ',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 1, 'AF', '');
INSERT INTO TDN_1776 VALUES (0, 'AB.1', 'Đào đất',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 2, 'AB', 'AB.1');
INSERT INTO TDN_1776 VALUES (0, 'AB.2', 'Đắp đất',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 2, 'AB', 'AB.2');
INSERT INTO TDN_1776 VALUES (0, 'AA.1100', 'Phát rừng tạo mặt bằng',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 Ph\u225?t r\u7915?ng, ch\u7863?t c\u226?y, d\u7885?n d\u7865?p.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 3, 'AA', '');
INSERT INTO TDN_1776 VALUES (0, 'AB.1100', 'Đào san đất tạo mặt bằng',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \u272?\u224?o x\u250?c \u273?\u7845?t, \u273?\u7893? \u273?\u250?ng n\u417?i quy \u273?\u7883?nh.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 3, 'AB', 'AB.1');
INSERT INTO TDN_1776 VALUES (0, 'AB.1200', 'Đào móng công trình',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \u272?\u224?o m\u243?ng, s\u7917?a \u273?\u225?y v\u224? v\u225?ch m\u243?ng.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 3, 'AB', 'AB.1');
INSERT INTO TDN_1776 VALUES (0, 'AB.2100', 'Đắp đất nền móng',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \u272?\u7855?p \u273?\u7845?t, \u273?\u7847?m ch\u7863?t theo y\u234?u c\u7847?u.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 3, 'AB', 'AB.2');
INSERT INTO TDN_1776 VALUES (0, 'AF.1100', 'Bê tông lót móng',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 Tr\u7897?n, \u273?\u7893? v\u224? \u273?\u7847?m b\u234? t\u244?ng.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 3, 'AF', '');
