-- Schema of the database file Tables.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "Tables" ("TableName" TEXT, "c1" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT, "c5" TEXT, "c6" TEXT, "c7" TEXT, "c8" TEXT, "c9" TEXT, "c10" TEXT, "c11" TEXT);
