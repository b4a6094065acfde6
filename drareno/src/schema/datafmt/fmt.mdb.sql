-- Schema of the database file datafmt/fmt.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "allitem" ("dmbm" TEXT, "dmnr" TEXT, "xmmc" TEXT, "xmlx" TEXT);
CREATE TABLE "uniqueitem" ("itemcode" TEXT, "itemtype" TEXT, "itemname" TEXT, "itemaverage" TEXT, "itemweight" TEXT, "itemvariable" TEXT, "groupname" TEXT);
