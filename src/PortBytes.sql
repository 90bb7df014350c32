-- Schema of PortBytes.accdb, the program's data file. The build makes the file beside TestTCP.exe
-- from this text when there is none; it is a SQLite database, read through stubs/OleDb.vb.
CREATE TABLE Protocols_Char (ID INTEGER PRIMARY KEY, Master TEXT, Slave TEXT, Description TEXT);
CREATE TABLE Protocols_Hex (ID INTEGER PRIMARY KEY, Master TEXT, Slave TEXT, Description TEXT);
CREATE TABLE RecordError (ID INTEGER PRIMARY KEY, TickCount1 TEXT, Time1 TEXT, Data1 TEXT);
CREATE TABLE TestReport (nTotal INTEGER, nRight INTEGER, nWrong INTEGER, nNoResponse INTEGER, Ratio TEXT, ID INTEGER PRIMARY KEY);
INSERT INTO TestReport VALUES (0, 0, 0, 0, '%', 1);
