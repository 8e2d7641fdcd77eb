-- Schema of IndexTbl_<H|W|S|K|L>.mdb: an SQLite file under the Jet file name (read through stubs/OleDb.vb).
-- Text columns compare without regard to case, as Jet's do.

CREATE TABLE MainIndex (
    FileID      INTEGER NOT NULL,
    MondaiID    INTEGER NOT NULL,
    DaimonNo    TEXT COLLATE NOCASE,
    NendoCode   INTEGER,
    ShikenID    INTEGER,
    NyushiInfo  TEXT COLLATE NOCASE,
    Mondai      TEXT COLLATE NOCASE,
    MondaiThema TEXT COLLATE NOCASE,
    MainMemo    TEXT COLLATE NOCASE,
    ExtraMemo   TEXT COLLATE NOCASE,
    ExamText    TEXT COLLATE NOCASE,
    Bunrui1     INTEGER,
    Bunrui2     INTEGER,
    Bunrui3     INTEGER,
    Bunrui4     INTEGER,
    Bunrui5     INTEGER,
    PRIMARY KEY (FileID, MondaiID)
);

CREATE TABLE BunruiIndex (
    BunruiCode    INTEGER NOT NULL PRIMARY KEY,
    BunruiName    TEXT COLLATE NOCASE,
    BunruiName2   TEXT COLLATE NOCASE,
    Lebel         INTEGER,
    DaiBunruiCode INTEGER,
    ChuBunruiCode INTEGER
);

CREATE TABLE KeyIndex (
    KeyID   INTEGER NOT NULL PRIMARY KEY,
    KeyWord TEXT COLLATE NOCASE,
    KeyDate TEXT
);

CREATE TABLE TestLogIndex (
    TestKey    INTEGER NOT NULL PRIMARY KEY,
    TestID     INTEGER,
    Date       TEXT,
    FileNo     TEXT COLLATE NOCASE,
    MondaiID   INTEGER,
    NendoCode  TEXT,
    NyushiInfo TEXT COLLATE NOCASE,
    Mondai     TEXT COLLATE NOCASE,
    MondaiNo   TEXT COLLATE NOCASE,
    FindItems  TEXT COLLATE NOCASE,
    TestMemo   TEXT COLLATE NOCASE,
    SetName    TEXT COLLATE NOCASE
);

-- Saved queries. The program names them in FROM and the tables inside them in SELECT and WHERE
-- (BunruiIndex_1.BunruiName ...), so the provider puts each one's FROM clause in place of its name.
CREATE VIEW 検索結果表示用クエリ AS
SELECT MainIndex.*,
       BunruiIndex.BunruiName AS Bunrui1Name, BunruiIndex_1.BunruiName AS Bunrui2Name,
       BunruiIndex_2.BunruiName AS Bunrui3Name, BunruiIndex_3.BunruiName AS Bunrui4Name,
       BunruiIndex_4.BunruiName AS Bunrui5Name
FROM MainIndex
    LEFT JOIN BunruiIndex ON MainIndex.Bunrui1 = BunruiIndex.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_1 ON MainIndex.Bunrui2 = BunruiIndex_1.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_2 ON MainIndex.Bunrui3 = BunruiIndex_2.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_3 ON MainIndex.Bunrui4 = BunruiIndex_3.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_4 ON MainIndex.Bunrui5 = BunruiIndex_4.BunruiCode;

CREATE VIEW preView AS
SELECT MainIndex.*,
       BunruiIndex.BunruiName AS Bunrui1Name, BunruiIndex_1.BunruiName AS Bunrui2Name,
       BunruiIndex_2.BunruiName AS Bunrui3Name, BunruiIndex_3.BunruiName AS Bunrui4Name,
       BunruiIndex_4.BunruiName AS Bunrui5Name
FROM MainIndex
    LEFT JOIN BunruiIndex ON MainIndex.Bunrui1 = BunruiIndex.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_1 ON MainIndex.Bunrui2 = BunruiIndex_1.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_2 ON MainIndex.Bunrui3 = BunruiIndex_2.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_3 ON MainIndex.Bunrui4 = BunruiIndex_3.BunruiCode
    LEFT JOIN BunruiIndex AS BunruiIndex_4 ON MainIndex.Bunrui5 = BunruiIndex_4.BunruiCode;
