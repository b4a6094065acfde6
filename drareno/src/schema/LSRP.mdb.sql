-- Schema of the database file LSRP.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "allitem" ("c0" TEXT, "c1" TEXT, "c2" TEXT);
