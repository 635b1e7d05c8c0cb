-- Templates/TienLuong.mdb: an empty database (no tables), copied as scratch space when unit prices are recalculated;
-- the pragma only makes sqlite3 write the file.
PRAGMA user_version = 1;
