-- A small zhuyin and stroke dictionary of common characters; the player's full juyin.db takes its
-- place in a real install.
CREATE TABLE Tbl_Spell (Spe_CWord TEXT PRIMARY KEY, Spe_Juyin TEXT NOT NULL);
CREATE TABLE Tbl_Stroke (Str_CWord TEXT PRIMARY KEY, Str_Stroke INTEGER NOT NULL);

INSERT INTO Tbl_Spell (Spe_CWord, Spe_Juyin) VALUES
    ('一', 'ㄧ'), ('人', 'ㄖㄣˊ'), ('大', 'ㄉㄚˋ'), ('小', 'ㄒㄧㄠˇ'), ('山', 'ㄕㄢ'),
    ('中', 'ㄓㄨㄥ'), ('不', 'ㄅㄨˋ'), ('天', 'ㄊㄧㄢ'), ('心', 'ㄒㄧㄣ'), ('月', 'ㄩㄝˋ'),
    ('水', 'ㄕㄨㄟˇ'), ('光', 'ㄍㄨㄤ'), ('在', 'ㄗㄞˋ'), ('有', 'ㄧㄡˇ'), ('好', 'ㄏㄠˇ'),
    ('你', 'ㄋㄧˇ'), ('我', 'ㄨㄛˇ'), ('周', 'ㄓㄡ'), ('杰', 'ㄐㄧㄝˊ'), ('雨', 'ㄩˇ'),
    ('亮', 'ㄌㄧㄤˋ'), ('是', 'ㄕˋ'), ('星', 'ㄒㄧㄥ'), ('風', 'ㄈㄥ'), ('家', 'ㄐㄧㄚ'),
    ('海', 'ㄏㄞˇ'), ('倫', 'ㄌㄨㄣˊ'), ('情', 'ㄑㄧㄥˊ'), ('晴', 'ㄑㄧㄥˊ'), ('愛', 'ㄞˋ'),
    ('想', 'ㄒㄧㄤˇ'), ('歌', 'ㄍㄜ'), ('說', 'ㄕㄨㄛ');

INSERT INTO Tbl_Stroke (Str_CWord, Str_Stroke) VALUES
    ('一', 1), ('人', 2), ('大', 3), ('小', 3), ('山', 3),
    ('中', 4), ('不', 4), ('天', 4), ('心', 4), ('月', 4),
    ('水', 4), ('光', 6), ('在', 6), ('有', 6), ('好', 6),
    ('你', 7), ('我', 7), ('周', 8), ('杰', 8), ('雨', 8),
    ('亮', 9), ('是', 9), ('星', 9), ('風', 9), ('家', 10),
    ('海', 10), ('倫', 10), ('情', 11), ('晴', 12), ('愛', 13),
    ('想', 13), ('歌', 14), ('說', 14);
