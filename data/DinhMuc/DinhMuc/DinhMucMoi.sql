-- DinhMuc/DinhMuc/DinhMucMoi.mdb: the norm editions that 017's frmCapNhatDinhMuc updates a project to. DinhMuc is the
-- edition's place in the form's list (cbDinhMuc): 0 = 09/2024/TT-BXD, 1 = 02/VBHN-BXD, 2 = 08/2025/TT-BXD.
-- CongTacDM: the work items (code, name, unit). HaoPhiDM: each item's norm rows, Loai 0 materials, 1 labour,
-- 2 machines (DtEngine.LoaiVatTu); Z999 is other materials in %, M999 other machines in %.
CREATE TABLE CongTacDM (DinhMuc INT, MaCV TEXT(20) COLLATE NOCASE, TenCV TEXT(255) COLLATE NOCASE, DonVi TEXT(20) COLLATE NOCASE);
CREATE TABLE HaoPhiDM (
  DinhMuc INT, MaCV TEXT(20) COLLATE NOCASE, STT INT, Loai INT, MaVT TEXT(20) COLLATE NOCASE, TenVT TEXT(255) COLLATE NOCASE,
  DonVi TEXT(20) COLLATE NOCASE, MaChuan TEXT(20) COLLATE NOCASE, KhoiLuong DOUBLE
);
INSERT INTO CongTacDM VALUES (0, 'AF.11111', 'Bê tông móng, đá 1x2, mác 200', 'm3');
INSERT INTO CongTacDM VALUES (0, 'AF.12313', 'Bê tông cột, đá 2x4, mác 250', 'm3');
INSERT INTO HaoPhiDM VALUES (0, 'AF.11111', 1, 0, 'V001', 'Xi măng PC30', 'kg', 'XI30', 350.55);
INSERT INTO HaoPhiDM VALUES (0, 'AF.11111', 2, 0, 'V002', 'Cát vàng', 'm3', 'CATV', 0.481);
INSERT INTO HaoPhiDM VALUES (0, 'AF.11111', 3, 0, 'V003', 'Đá 1x2', 'm3', 'DA12', 0.9);
INSERT INTO HaoPhiDM VALUES (0, 'AF.11111', 4, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 1.64);
INSERT INTO HaoPhiDM VALUES (0, 'AF.11111', 5, 2, 'M112', 'Máy trộn 250l', 'ca', '', 0.095);
INSERT INTO HaoPhiDM VALUES (0, 'AF.12313', 1, 0, 'V001', 'Xi măng PC30', 'kg', 'XI30', 416.0);
INSERT INTO HaoPhiDM VALUES (0, 'AF.12313', 2, 0, 'V002', 'Cát vàng', 'm3', 'CATV', 0.455);
INSERT INTO HaoPhiDM VALUES (0, 'AF.12313', 3, 0, 'V005', 'Đá 2x4', 'm3', 'DA24', 0.887);
INSERT INTO HaoPhiDM VALUES (0, 'AF.12313', 4, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 3.04);
INSERT INTO CongTacDM VALUES (1, 'AF.11111', 'Bê tông móng, chiều rộng <= 250cm, đá 1x2, mác 200', 'm3');
INSERT INTO CongTacDM VALUES (1, 'AF.61120', 'Cốt thép móng, đường kính <= 18mm', 'tấn');
INSERT INTO HaoPhiDM VALUES (1, 'AF.11111', 1, 0, 'V001', 'Xi măng PC30', 'kg', 'XI30', 342.0);
INSERT INTO HaoPhiDM VALUES (1, 'AF.11111', 2, 0, 'V002', 'Cát vàng', 'm3', 'CATV', 0.469);
INSERT INTO HaoPhiDM VALUES (1, 'AF.11111', 3, 0, 'V003', 'Đá 1x2', 'm3', 'DA12', 0.878);
INSERT INTO HaoPhiDM VALUES (1, 'AF.11111', 4, 0, 'Z999', 'Vật liệu khác', '%', '', 1);
INSERT INTO HaoPhiDM VALUES (1, 'AF.11111', 5, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 1.58);
INSERT INTO HaoPhiDM VALUES (1, 'AF.11111', 6, 2, 'M112', 'Máy trộn 250l', 'ca', '', 0.095);
INSERT INTO HaoPhiDM VALUES (1, 'AF.61120', 1, 0, 'V004', 'Thép tròn', 'kg', 'THEP', 1020);
INSERT INTO HaoPhiDM VALUES (1, 'AF.61120', 2, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 6.35);
INSERT INTO CongTacDM VALUES (2, 'AF.11111', 'Bê tông móng, chiều rộng <= 250cm, đá 1x2, mác 200', 'm3');
INSERT INTO CongTacDM VALUES (2, 'AF.61120', 'Sản xuất, lắp dựng cốt thép móng, đường kính <= 18mm', 'tấn');
INSERT INTO CongTacDM VALUES (2, 'AF.12313', 'Bê tông cột, tiết diện <= 0,1m2, cao <= 6m, đá 2x4, mác 250', 'm3');
INSERT INTO CongTacDM VALUES (2, 'AK.12220', 'Lợp mái tôn múi, chiều dài bất kỳ', '100m2');
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 1, 0, 'V001', 'Xi măng PC30', 'kg', 'XI30', 342.0);
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 2, 0, 'V002', 'Cát vàng (cát bê tông)', 'm3', 'CATV', 0.469);
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 3, 0, 'V003', 'Đá 1x2', 'm3', 'DA12', 0.878);
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 4, 0, 'V007', 'Nước', 'lít', '', 185);
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 5, 0, 'Z999', 'Vật liệu khác', '%', '', 1);
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 6, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 1.58);
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 7, 2, 'M112', 'Máy trộn 250l', 'ca', '', 0.095);
INSERT INTO HaoPhiDM VALUES (2, 'AF.11111', 8, 2, 'M0201', 'Máy đầm dùi 1,5kW', 'ca', '', 0.089);
INSERT INTO HaoPhiDM VALUES (2, 'AF.61120', 1, 0, 'V004', 'Thép tròn', 'kg', 'THEP', 1020);
INSERT INTO HaoPhiDM VALUES (2, 'AF.61120', 2, 0, 'V008', 'Dây thép', 'kg', '', 14.28);
INSERT INTO HaoPhiDM VALUES (2, 'AF.61120', 3, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 6.35);
INSERT INTO HaoPhiDM VALUES (2, 'AF.61120', 4, 2, 'M0301', 'Máy hàn điện 23kW', 'ca', '', 1.12);
INSERT INTO HaoPhiDM VALUES (2, 'AF.12313', 1, 0, 'V001', 'Xi măng PC30', 'kg', 'XI30', 405.0);
INSERT INTO HaoPhiDM VALUES (2, 'AF.12313', 2, 0, 'V002', 'Cát vàng', 'm3', 'CATV', 0.462);
INSERT INTO HaoPhiDM VALUES (2, 'AF.12313', 3, 0, 'V005', 'Đá 2x4', 'm3', 'DA24', 0.873);
INSERT INTO HaoPhiDM VALUES (2, 'AF.12313', 4, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 3.04);
INSERT INTO HaoPhiDM VALUES (2, 'AK.12220', 1, 0, 'V006', 'Tôn múi', 'm2', 'TON', 117.5);
INSERT INTO HaoPhiDM VALUES (2, 'AK.12220', 2, 0, 'V009', 'Vít bắn tôn', 'cái', '', 350);
INSERT INTO HaoPhiDM VALUES (2, 'AK.12220', 3, 1, 'N3570', 'Nhân công 3,5/7', 'công', '', 4.2);
