-- Schema of Up.dll, the user database (Access in the product; a SQLite file read through the
-- Access ODBC driver stand-in here). Made by stubs/install.d/20-odbc.sh with sqlite3.
-- The programs read the columns by position: 0 user name, 1 password, 2 level, 3 user folder.
-- The user name is the PRIMARY KEY so that OdbcCommandBuilder can generate UPDATEs.
CREATE TABLE UserInfo (
  UserName TEXT NOT NULL PRIMARY KEY,
  Password TEXT NOT NULL,
  UserLevel INTEGER NOT NULL,
  UserFolder TEXT NOT NULL
);
