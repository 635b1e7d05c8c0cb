-- DonGia/HaNoi/TdNhom.mdb: Hà Nội's own group dictionary (Tinh.TdNhom with sPath part 6 "T"), laid out as the
-- shared one.
CREATE TABLE TDN_HaNoi (
  STT INT, Ma TEXT(50) COLLATE NOCASE, Ten TEXT(255) COLLATE NOCASE, NoiDung TEXT, GhiChu TEXT, Loai INT,
  MaChuong TEXT(50) COLLATE NOCASE, MaMuc TEXT(50) COLLATE NOCASE
);
INSERT INTO TDN_HaNoi VALUES (0, 'AK', 'Công tác hoàn thiện',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 1, 'AK', '');
INSERT INTO TDN_HaNoi VALUES (0, 'AK.2100', 'Trát tường',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 Tr\u225?t, xoa ph\u7859?ng b\u7873? m\u7863?t.\par}',
  '{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 \par}', 3, 'AK', '');
