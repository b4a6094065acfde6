-- Schema of the database file config/ESP.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "groupi" ("ItemType" TEXT, "ItemPXFS" TEXT, "ItemLQMC" TEXT, "itemSJGS" TEXT, "itemFenZ" TEXT, "ItemTemNum" TEXT, "ItemName" TEXT);
CREATE TABLE "PublicGroupI" ("ItemType" TEXT, "ItemPXFS" TEXT, "ItemSJGS" TEXT, "ItemTemNum" TEXT, "ItemName" TEXT, "ItemSequence" TEXT);
