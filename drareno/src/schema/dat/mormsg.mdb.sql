-- Schema of the database file dat/mormsg.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "userTable" ("userid" TEXT, "username" TEXT, "password" TEXT);
