-- The program's database: the build makes IxreZo.sdf beside IxreZo.exe from this file when there is none.
-- Text columns compare without case, as SQL Server Compact compares them.
CREATE TABLE DataLoggerInfo (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    Name nvarchar COLLATE NOCASE,
    BootLoaderName nvarchar COLLATE NOCASE,
    BootLoaderFV nvarchar COLLATE NOCASE,
    AppName nvarchar COLLATE NOCASE,
    AppFV nvarchar COLLATE NOCASE,
    PCBModel nvarchar COLLATE NOCASE,
    PCBHV nvarchar COLLATE NOCASE,
    UnitSN nvarchar COLLATE NOCASE,
    ConnectionMethod tinyint,
    ConnectionInfo nvarchar COLLATE NOCASE,
    Enabled bit,
    CommandParserUserPassword nvarchar COLLATE NOCASE
);
CREATE TABLE ChannelInfo (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    DataLoggerInfo_id int,
    ChannelNumber smallint,
    ChannelName nvarchar COLLATE NOCASE,
    Enabled bit DEFAULT 0,
    ValueType tinyint DEFAULT 0
);
CREATE TABLE ChannelInfoValueTypeAnalog (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    ChannelInfo_id int,
    UnitsDescription nvarchar COLLATE NOCASE,
    FractionalPartPrecision tinyint DEFAULT 1,
    UseMaxAlarm bit DEFAULT 0,
    UseMinAlarm bit DEFAULT 0,
    MaxAlarmValue float,
    MinAlarmValue float
);
CREATE TABLE ChannelInfoValueTypeDigital (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    ChannelInfo_id int,
    LowStateDescription nvarchar COLLATE NOCASE,
    HighStateDescription nvarchar COLLATE NOCASE,
    AlarmState tinyint
);
CREATE TABLE ChannelRecordsValueTypeAnalog (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    ChannelInfo_id int,
    RecordTimeStamp datetime,
    RecordValue float
);
CREATE TABLE ChannelRecordsValueTypeDigital (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    ChannelInfo_id int,
    RecordTimeStamp datetime,
    RecordState bit
);
CREATE TABLE Messages (
    MsgNo int,
    Languages_id int,
    MsgText nvarchar COLLATE NOCASE,
    PRIMARY KEY (MsgNo, Languages_id)
);
CREATE TABLE VoiceFiles (
    MsgNo int,
    MsgType tinyint,
    Languages_id int,
    MsgText nvarchar COLLATE NOCASE,
    PRIMARY KEY (MsgNo, MsgType, Languages_id)
);
