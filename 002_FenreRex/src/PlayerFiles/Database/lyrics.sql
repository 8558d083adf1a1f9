-- The Player's data file, Database\lyrics.mdb (an SQLite file behind the OleDb stand-in).
-- The code reads both tables with SELECT * by ordinal, so the column order is fixed.

-- Lyrics: 0 RecordNumber, 1 Title, 2 DateLyric, 3 Lyric, 4 (never read), 5 PoetName.
CREATE TABLE Lyrics (
    RecordNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    Title TEXT NOT NULL DEFAULT '',
    DateLyric TEXT NOT NULL DEFAULT '',
    Lyric TEXT NOT NULL DEFAULT '',
    Remarks TEXT NOT NULL DEFAULT '',
    PoetName TEXT NOT NULL DEFAULT ''
);

-- Setup: one row, RecordNumber 1. 13 DateInstalled is 'none' until the first start writes the
-- date (the trial starts then); 15 ACode holds the code issued with a copy: none is issued here,
-- and the value below is one that no typed code matches.
CREATE TABLE Setup (
    RecordNumber INTEGER PRIMARY KEY,
    PhotoDisplayTime INTEGER NOT NULL,
    LyricsDisplayTime INTEGER NOT NULL,
    LyricsFontColor TEXT NOT NULL,
    LyricsFont TEXT NOT NULL,
    LyricsFloating BOOLEAN NOT NULL,
    ShowPhotoCounter BOOLEAN NOT NULL,
    AnimationCategory TEXT NOT NULL,
    PhotographAnimation BOOLEAN NOT NULL,
    lyricsAnimation BOOLEAN NOT NULL,
    MediaPlayer BOOLEAN NOT NULL,
    PlayRecordedVoice BOOLEAN NOT NULL,
    WatcherEnabled BOOLEAN NOT NULL,
    DateInstalled TEXT NOT NULL,
    Reserved TEXT NOT NULL DEFAULT '',
    ACode TEXT NOT NULL
);

INSERT INTO Setup VALUES (1, 5, 10, '-16777088', 'Arial', 0, 1, 'Nature', 1, 1, 0, 0, 0, 'none', '', 'ÿ');

INSERT INTO Lyrics (Title, DateLyric, Lyric, PoetName) VALUES
('Morning Harbour', '3/14/2005', 'The boats lean out to meet the tide,
the gulls write circles in the air,
and every rope that held the night
lets go, and finds the day is there.', 'Ada Merrow'),
('Lantern', '6/2/2005', 'A small flame in a paper house
keeps the dark a step away;
it does not ask the night to leave,
it only asks the night to stay.', 'Ada Merrow'),
('Orchard Road', '9/21/2006', 'Apples on the stone wall,
wasps asleep in the sun,
a gate that no one closes
because the summer is not done.', 'Tomas Weller'),
('Winter Letter', '1/8/2007', 'I write to you from under snow,
the ink goes slow, the fire is low;
but every word I cannot say
is warm enough to find its way.', 'Tomas Weller');
