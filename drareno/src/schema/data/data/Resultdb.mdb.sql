-- Schema of the database file data/data/Resultdb.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "groupdb" ("group" TEXT, "r_id" TEXT);
