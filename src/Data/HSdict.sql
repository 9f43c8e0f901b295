-- HSdict.dat: the tables and columns the program's SQL names, with a few sample rows.
-- The build makes HSdict.dat from this file with the sqlite3 command.
-- Codes are "U+" and upper-case hex; a meaning's first two characters are dropped when shown.
CREATE TABLE chimuc (maso TEXT, bothu TEXT, cangjie TEXT, sonet INTEGER, amhanviet TEXT, amnom TEXT,
    ampinyin TEXT, amqdong TEXT, chuthich TEXT, tansuat INTEGER);
CREATE TABLE hs_tdhananh (maso TEXT, Nghia TEXT);
CREATE TABLE hs_TDHanViet (maso TEXT, Nghia TEXT);
CREATE TABLE hs_TDChuNom (maso TEXT, Nghia TEXT);
CREATE TABLE hs_TDVietHan (tu TEXT, Nghia TEXT);
CREATE TABLE hs_TDTrungViet (tu TEXT, pinyin TEXT, Nghia TEXT);
CREATE TABLE td_nqh (chuhan TEXT, phienam TEXT, Nghia TEXT);
CREATE TABLE hs_indexhn (amhanviet TEXT, amnom TEXT, pinyin TEXT, maso TEXT, chuhan TEXT, phienam TEXT);
CREATE TABLE hs_tdhv_nqh (tu TEXT, Nghia TEXT);
CREATE TABLE big5gb (big5 TEXT, gb TEXT);
CREATE TABLE BoThu (bothu TEXT, chubo TEXT, sonetdu INTEGER);
CREATE TABLE hs_config (KeyName TEXT PRIMARY KEY, KeyValue TEXT);

INSERT INTO chimuc VALUES
 ('U+6F22', '85.11', 'etlo', 14, 'hán', NULL, 'hàn', 'hon3', NULL, 900),
 ('U+6C49', '85.2', 'ee', 5, 'hán', NULL, 'hàn', 'hon3', 'giản thể của 漢', 500),
 ('U+6CB3', '85.5', 'emnr', 8, 'hà', 'hà', 'hé', 'ho4', NULL, 800),
 ('U+4F55', '9.5', 'omnr', 7, 'hà', 'hà', 'hé', 'ho4', NULL, 850),
 ('U+5B57', '39.3', 'jnd', 6, 'tự', 'chữ tự', 'zì', 'zi6', NULL, 950),
 ('U+21A38', '39.8', NULL, 11, NULL, 'chữ', NULL, NULL, 'chữ Nôm', 100),
 ('U+5357', '24.7', 'jbtj', 9, 'nam', 'nam', 'nán', 'naam4', NULL, 700),
 ('U+5583', '30.9', 'rjbj', 12, 'nam', 'nôm nam', 'nán', 'naam4', NULL, 300),
 ('U+53E3', '30.0', 'r', 3, 'khẩu', 'khẩu', 'kǒu', 'hau2', NULL, 600);

INSERT INTO hs_tdhananh VALUES
 ('U+6F22', '* Chinese; the Han dynasty'), ('U+6C49', '* Chinese (simplified)'),
 ('U+6CB3', '* river'), ('U+4F55', '* what, why'), ('U+5B57', '* letter, character'),
 ('U+21A38', '* character, script (Nom)'), ('U+5357', '* south'), ('U+5583', '* to mutter; Nom script'),
 ('U+53E3', '* mouth');

INSERT INTO hs_TDHanViet VALUES
 ('U+6F22', '* {dt.} Sông Hán./Nhà Hán./Người Hán, chữ Hán: [漢字] hán tự.'),
 ('U+6CB3', '* {dt.} Sông./Sông Hoàng Hà: [黃河] Hoàng Hà.'),
 ('U+4F55', '* {đt.} Gì, nào, sao./[何人] hà nhân: người nào.'),
 ('U+5B57', '* {dt.} Chữ./Tên tự.'),
 ('U+5357', '* {dt.} Phương nam./[河南] Hà Nam.'),
 ('U+5583', '* {tt.} Lầm rầm, nói nhỏ.');

INSERT INTO hs_TDChuNom VALUES
 ('U+21A38', '* {dt.} Chữ: chữ viết./[𡨸喃] chữ Nôm.'),
 ('U+5B57', '* {dt.} Chữ (đọc theo Nôm).'),
 ('U+5583', '* {dt.} Nôm: tiếng Việt, chữ Nôm.');

INSERT INTO hs_TDVietHan VALUES
 ('chữ', '* 字 tự; 𡨸 chữ (Nôm)'), ('chữ nôm', '* 𡨸喃'), ('sông', '* 河 hà; 江 giang');

INSERT INTO hs_TDTrungViet VALUES
 ('漢字', 'hànzì', '* Chữ Hán.'), ('河南', 'hénán', '* Tỉnh Hà Nam.'), ('南方', 'nánfāng', '* Phương nam.');

INSERT INTO td_nqh VALUES
 ('漢字', 'hán tự', '* Chữ Hán.'), ('漢學', 'hán học', '* Hán học.'), ('河南', 'hà nam', '* Hà Nam.');

INSERT INTO hs_indexhn VALUES
 ('hán', NULL, 'hàn', 'U+6F22', '漢', 'hán'),
 ('hà', 'hà', 'hé', 'U+6CB3', '河', 'hà'),
 (NULL, NULL, 'hé', 'U+4F55', '何', 'hà'),
 ('tự', NULL, 'zì', 'U+5B57', '字', 'tự'),
 (NULL, 'chữ', NULL, 'U+21A38', '𡨸', 'chữ'),
 ('nam', 'nam', 'nán', 'U+5357', '南', 'nam'),
 (NULL, 'nôm', 'nán', 'U+5583', '喃', 'nôm'),
 ('khẩu', 'khẩu', 'kǒu', 'U+53E3', '口', 'khẩu');

INSERT INTO hs_tdhv_nqh VALUES
 ('hán tự', '* Chữ Hán.'), ('hán học', '* Học thuật của người Hán.'), ('hà nam', '* Tỉnh Hà Nam.');

INSERT INTO big5gb VALUES ('漢', '汉'), ('學', '学');

INSERT INTO BoThu VALUES ('9', '人', 2), ('24', '十', 2), ('30', '口', 3), ('39', '子', 3), ('85', '水', 4);

INSERT INTO hs_config VALUES ('Version', '1.1'), ('FontNom', 'HueMinh');
