-- Schema of the database file 固定数据库/固定数据库.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "赛华用户" ("c0" TEXT);
