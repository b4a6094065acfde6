-- Schema of the database file system/保存项目信息.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "项目信息" ("项目" TEXT, "c1" TEXT, "c2" TEXT);
