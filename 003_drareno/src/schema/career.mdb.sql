-- Schema of the database file career.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "time" ("wek" DOUBLE, "jh" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT, "c5" TEXT, "c6" TEXT, "c7" TEXT);
