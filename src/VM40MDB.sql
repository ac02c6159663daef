-- Schema of the VM40MDB database, run once when the database file is created.
-- Measurements keeps its columns in this order: the program reads them by position.
CREATE TABLE Datasets (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Date DATETIME,
    Method NVARCHAR(100),
    Settings NVARCHAR(100),
    FrequencyRange NVARCHAR(50),
    Triggermode NVARCHAR(50),
    Device NVARCHAR(100),
    Filename NVARCHAR(100),
    FullHead NVARCHAR(255),
    Place NVARCHAR(255),
    Comment NVARCHAR(4000),
    Measurements INT,
    Warnings INT,
    Alarms INT
);

CREATE TABLE Measurements (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DatasetID INT NOT NULL REFERENCES Datasets (ID),
    Date DATETIME,
    XValue FLOAT,
    YValue FLOAT,
    ZValue FLOAT,
    Unit NVARCHAR(10),
    Frequency INT,
    TriggerEvent NVARCHAR(10),
    Vektor BIT
);

CREATE INDEX IX_Measurements_DatasetID ON Measurements (DatasetID);
