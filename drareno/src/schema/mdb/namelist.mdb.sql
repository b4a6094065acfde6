-- Schema of the database file mdb/namelist.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "MyTable1" ("I_name" TEXT, "I_type" TEXT, "G_name" TEXT, "TIMECOSTS" TEXT);
