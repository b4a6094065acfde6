-- Schema of the database file other.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "out1" ("outname" TEXT, "outnum" TEXT, "outclass" TEXT, "sex" TEXT, "distnum" TEXT, "item" TEXT, "groupname" TEXT, "itemtype" TEXT);
CREATE TABLE "out_template" ("outname" TEXT, "outnum" TEXT, "outclass" TEXT, "dist" TEXT, "sex" TEXT, "distnum" TEXT, "groupname" TEXT);
