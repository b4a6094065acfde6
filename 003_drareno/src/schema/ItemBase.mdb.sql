-- Schema of the database file ItemBase.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "Items" ("ID" TEXT);
