-- Schema of the database file mdb/namelist.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "MyTable1" ("TIMECOSTS" TEXT);
