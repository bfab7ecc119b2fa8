-- The song library (song.db) as the form reads and writes it.
CREATE TABLE Tbl_Singer (
    Singer_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Singer_Name TEXT NOT NULL,
    Singer_Sex INTEGER NOT NULL DEFAULT 0,
    Singer_Stroke INTEGER NOT NULL DEFAULT 1
);

CREATE TABLE tbl_type (
    type_id INTEGER PRIMARY KEY,
    Type_Title TEXT NOT NULL
);

CREATE TABLE Tbl_Song (
    Song_ID TEXT PRIMARY KEY,
    Song_Title TEXT NOT NULL,
    Song_Singer INTEGER NOT NULL REFERENCES Tbl_Singer (Singer_ID),
    Song_SingerList TEXT,
    Song_Word INTEGER,
    Song_Type INTEGER REFERENCES tbl_type (type_id),
    Song_Channel INTEGER,
    Song_Filename TEXT,
    Song_Path TEXT,
    Song_Juyin TEXT,
    Song_Stroke INTEGER,
    Song_CreateDate TEXT
);

INSERT INTO tbl_type (type_id, Type_Title) VALUES
    (1, '國　語'), (2, '台　語'), (3, '粵　語'), (4, '客　語'), (5, '英　語'), (6, '日　語');

CREATE VIEW qty_SongNew AS
SELECT Song_ID AS ID, Song_Title AS Title, Song_SingerList AS SingerList, Song_Word AS Word,
       Song_Type AS TypeID, Singer_Sex AS Sex, Song_Channel AS Channel, Song_Filename AS Filename,
       Song_Path AS Path, Song_CreateDate AS CreateDate
FROM Tbl_Song JOIN Tbl_Singer ON Singer_ID = Song_Singer;
