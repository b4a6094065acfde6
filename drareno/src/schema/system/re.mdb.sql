-- Schema of the database file system/re.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "Gs" ("name" TEXT, "groupname" TEXT, "league" TEXT, "zhudui" TEXT, "c4" TEXT, "c5" TEXT, "c6" TEXT);
