-- The new database's tables, as clsConvert writes them.
CREATE TABLE Master (
    ID INTEGER PRIMARY KEY,
    RName TEXT, Type INTEGER, SubType INTEGER, ProcessOn TEXT, Freq INTEGER,
    eAddr TEXT, eBody TEXT, eSubject TEXT, AutoRun BOOLEAN,
    Edition TEXT, QBDataFile TEXT, EmailAtt INTEGER,
    Preview BOOLEAN, Print BOOLEAN, Fax BOOLEAN, FaxDev TEXT, Email BOOLEAN,
    FTP BOOLEAN, FTPsite TEXT, Web BOOLEAN, Website TEXT
);
CREATE TABLE Filters (
    ID INTEGER PRIMARY KEY,
    RName TEXT, FilterNo INTEGER, FilterVal TEXT
);
