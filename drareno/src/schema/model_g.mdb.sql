-- Schema of the database file model_g.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "items" ("itemsequence" TEXT, "itemtext" TEXT, "itemtext2" TEXT, "itemplay" TEXT, "itemplaytouid" TEXT, "itemname" TEXT, "itemtype" TEXT);
