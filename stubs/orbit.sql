-- Stand-in for the UDL software's database: orbit.mdb as a SQLite file, with the columns that the
-- program reads by position (TClients: 0 ID, 1 IDPanelTypes, 2 Remark, 3 Code, 4 Name) and sample rows.
CREATE TABLE TPanelTypes (ID INTEGER PRIMARY KEY, Name TEXT NOT NULL);
CREATE TABLE TClients (ID INTEGER PRIMARY KEY, IDPanelTypes INTEGER NOT NULL, Remark TEXT NOT NULL,
    Code INTEGER NOT NULL, Name TEXT NOT NULL);
INSERT INTO TPanelTypes VALUES (34, 'ProSYS128 UK V6'), (43, 'ProSYS128 UK V8'), (50, 'Other panel');
INSERT INTO TClients VALUES
    (1, 34, '', 1234, 'High Street Shop'),
    (2, 43, '', 2345, 'Mill Lane Office'),
    (3, 50, '', 3456, 'Church Road House'),
    (4, 34, '', 1, 'Default Client');
