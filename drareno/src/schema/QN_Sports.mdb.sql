-- Schema of the database file QN_Sports.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "item" ("sc" TEXT, "item" TEXT, "itemname" TEXT, "itemgroup" TEXT, "c4" TEXT);
