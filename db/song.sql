-- song.mdb, the song database of both programs. Tbl_Song has the 14 columns of the old table:
-- dbOpen adds Song_LastPlay and the qty_SongNew view the first time it opens the file.
-- Songs come in through the config program's import.
CREATE TABLE Tbl_Type (Type_ID INTEGER PRIMARY KEY, Type_Title TEXT);
INSERT INTO Tbl_Type VALUES (1, '國　語'), (2, '台　語'), (3, '粵　語'), (4, '客　語'), (5, '英　語'), (6, '日　語');
CREATE TABLE Tbl_Singer (Singer_ID INTEGER PRIMARY KEY AUTOINCREMENT, Singer_Name TEXT, Singer_Sex INTEGER,
    Singer_Juyin TEXT, Singer_Stroke INTEGER);
CREATE TABLE Tbl_Song (Song_ID INTEGER, Song_Word INTEGER, Song_Title TEXT, Song_Type INTEGER, Song_Volume INTEGER,
    Song_Channel INTEGER, Song_Singer INTEGER, Song_SingerList TEXT, Song_Path TEXT, Song_FileName TEXT,
    Song_Count INTEGER DEFAULT 0, Song_CreateDate DATETIME DEFAULT (datetime('now', 'localtime')),
    Song_Stroke INTEGER, Song_Juyin TEXT);
