-- Schema of the database file DB_templet/Timecost_templet.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "T_Item" ("i_Timecost" TEXT, "modified" BOOLEAN, "I_type" TEXT, "G_name" TEXT, "I_name" TEXT);
CREATE TABLE "T_Timecost" ("G_name" TEXT, "I_name" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT, "c5" TEXT, "c6" TEXT, "c7" TEXT, "c8" TEXT);
