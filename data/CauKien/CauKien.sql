-- CauKien/CauKien.mdb: the structural-component templates: name, explanation lines (text after the last ':' is the
-- formula), parameter names (comma-separated) and the picture's file name in CauKien/Img.
CREATE TABLE CauKien (
  Ma INTEGER PRIMARY KEY AUTOINCREMENT, TenCauKien TEXT(255) COLLATE NOCASE, DienGiai TEXT, ThamSo TEXT(255),
  Anh TEXT(255)
);
INSERT INTO CauKien (TenCauKien, DienGiai, ThamSo, Anh) VALUES ('Khối hộp chữ nhật', 'Thể tích: a*b*c', 'a,b,c', 'hop.png');
INSERT INTO CauKien (TenCauKien, DienGiai, ThamSo, Anh)
  VALUES ('Cột tròn', 'Diện tích đáy: 3.14*d*d/4' || char(10) || 'Thể tích: 3.14*d*d/4*h', 'd,h', 'cot.png');
