-- Schema of the database file tmp/Yct.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "daofang" ("合成项目名" TEXT, "子项目名" TEXT, "组别" TEXT, "姓名" TEXT, "项目标识" TEXT, "项目名" TEXT, "审定" TEXT, "时间" TEXT);
CREATE TABLE "s1" ("合成项目名" TEXT);
