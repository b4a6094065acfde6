-- Schema of the database file database/sportname.mdb beside sports.exe (the folder as DiaLog_Add_Item names it); the build makes the file from it with sqlite3.
CREATE TABLE "items" ("item" TEXT, "bz1" TEXT, "mcselect" TEXT, "mc1" TEXT, "mc2" TEXT, "mc3" TEXT, "mc4" TEXT, "mc5" TEXT, "itemsource" TEXT, "samenum" TEXT, "bz2" BOOLEAN);
CREATE TABLE "sportname" ("c0" TEXT);
