-- Schema of the database file data.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "ItemType" ("ItemType" TEXT, "Itemname" TEXT);
CREATE TABLE "外加剂" ("ID" INTEGER PRIMARY KEY AUTOINCREMENT);
CREATE TABLE "模板" ("ItemName" TEXT, "c1new" TEXT, "c1width" TEXT, "c2new" TEXT, "c2width" TEXT, "c3new" TEXT, "c3width" TEXT, "c4new" TEXT, "c4width" TEXT, "c5new" TEXT, "c5width" TEXT);
CREATE TABLE "石子" ("ID" INTEGER PRIMARY KEY AUTOINCREMENT);
