-- Schema of the database file data/sports.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "Sportifr" ("bh" TEXT, "ITEM" TEXT, "sex" TEXT, "different" TEXT, "seq" TEXT);
