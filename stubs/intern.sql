-- Stand-in schema of JtG's intern.mdb (JtG is a host program, not rebuilt): the tables that the
-- program reads and writes, as a SQLite file that the OleDb stand-in opens.
-- Make one in the JtG path: sqlite3 intern.mdb < stubs/intern.sql
CREATE TABLE pmg (Titel TEXT, Sender TEXT, Start TEXT, Ende TEXT, Tonoptionen TEXT, Beschreibung1 TEXT, Beschreibung2 TEXT, Beschreibung3 TEXT, Beschreibung4 TEXT, Episode TEXT, Genre TEXT, Darsteller TEXT, Produktion TEXT, Länge TEXT);
CREATE TABLE Pids (Kanal_ID TEXT PRIMARY KEY, [Kanal Name] TEXT, Vpid TEXT, Apid_1 TEXT, Apid_2 TEXT, Apid_3 TEXT);
-- JtG's box IPs, which "BoxIP(1)/(2) aus JtG auslesen" reads.
CREATE TABLE Optionen (BoxIP1 TEXT, BoxIP2 TEXT);
INSERT INTO Optionen VALUES ('127.0.0.1:8080', '127.0.0.1:8081');
