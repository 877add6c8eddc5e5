-- juyin.mdb: the phonetic (注音) spelling and stroke count of each character, which the config
-- program stores with new songs and singers. A small set of characters.
CREATE TABLE Tbl_Spell (Spe_CWord TEXT, Spe_Juyin TEXT);
CREATE TABLE Tbl_Stroke (Str_CWord TEXT, Str_Stroke INTEGER);
INSERT INTO Tbl_Spell VALUES ('小', 'ㄒㄧㄠˇ'), ('美', 'ㄇㄟˇ'), ('阿', 'ㄚ'), ('明', 'ㄇㄧㄥˊ'), ('晴', 'ㄑㄧㄥˊ'),
    ('天', 'ㄊㄧㄢ'), ('月', 'ㄩㄝˋ'), ('亮', 'ㄌㄧㄤˋ'), ('海', 'ㄏㄞˇ'), ('風', 'ㄈㄥ'), ('愛', 'ㄞˋ'),
    ('你', 'ㄋㄧˇ'), ('團', 'ㄊㄨㄢˊ'), ('空', 'ㄎㄨㄥ'), ('歌', 'ㄍㄜ'), ('手', 'ㄕㄡˇ'), ('曲', 'ㄑㄩˇ'),
    ('名', 'ㄇㄧㄥˊ');
INSERT INTO Tbl_Stroke VALUES ('小', 3), ('美', 9), ('阿', 8), ('明', 8), ('晴', 12), ('天', 4), ('月', 4),
    ('亮', 9), ('海', 10), ('風', 9), ('愛', 13), ('你', 7), ('團', 14), ('空', 8), ('歌', 14), ('手', 4),
    ('曲', 6), ('名', 6);
