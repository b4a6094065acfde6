-- Schema of the database file ItemBase.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "Items" ("ID" INTEGER PRIMARY KEY AUTOINCREMENT, "c1" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT);
