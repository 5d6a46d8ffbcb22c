-- The tables of the local market watches, in the user's DATABASE_USER_SCREEN_FIELDS database:
-- the watches, their columns per leg, their scrips per row and leg, and the user's formulas.
CREATE TABLE IF NOT EXISTS MarketWatch (Id INTEGER PRIMARY KEY, UsId INTEGER, Name VARCHAR(100), MarketId INTEGER,
    Format INTEGER, NoOfLegs INTEGER, SortType INTEGER, SortFrequency INTEGER, CreatedBy INTEGER, CreatedAt VARCHAR(30),
    LastUpdatedBy INTEGER, LastUpdatedAt VARCHAR(30), Field1 INTEGER, Field2 VARCHAR(30), Field3 VARCHAR(100),
    Field4 VARCHAR(100), RowState INTEGER, Type VARCHAR(20), Admin VARCHAR(5));
CREATE TABLE IF NOT EXISTS MarketWatchField (Id INTEGER PRIMARY KEY, MwId INTEGER, FieldName INTEGER, LegId INTEGER,
    FMId INTEGER, SortSequence INTEGER, SortOrder INTEGER, Position INTEGER, CreatedBy INTEGER, CreatedAt VARCHAR(30),
    LastUpdatedBy INTEGER, LastUpdatedAt VARCHAR(30), Field1 INTEGER, Field2 VARCHAR(30), Field3 VARCHAR(100),
    Field4 VARCHAR(100), RowState INTEGER);
CREATE TABLE IF NOT EXISTS MarketWatchToken (Id INTEGER PRIMARY KEY, MwId INTEGER, RowNo INTEGER, LegId INTEGER,
    ExId INTEGER, SegmentId INTEGER, Token INTEGER, NseToken INTEGER, ZalvitroToken INTEGER, RowState INTEGER);
CREATE TABLE IF NOT EXISTS TABLE_Name (f_Id INTEGER PRIMARY KEY, f_UsBackOfficeid VARCHAR(50), f_Name VARCHAR(100),
    f_FormuLa VARCHAR(1000), f_NoofleGs INTEGER, f_CreatedBy INTEGER, f_CreatedAt VARCHAR(30), f_LastUpdatedBy INTEGER,
    f_LastUpdatedAt VARCHAR(30), f_RowState INTEGER);
