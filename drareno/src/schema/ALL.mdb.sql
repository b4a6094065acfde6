-- Schema of the database file ALL.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "Item_Classify" ("FHType" TEXT, "Item" TEXT, "Ename" TEXT);
