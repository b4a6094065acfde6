-- Schema of the database file build/运动会道次分布表.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "运动会道次分布表" ("项目名称" TEXT, "成绩" TEXT, "顺位" INTEGER);
CREATE TABLE "项目名称" ("项目名称" TEXT, "c1" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT, "c5" TEXT, "c6" TEXT, "c7" TEXT, "c8" TEXT, "c9" TEXT, "c10" TEXT, "c11" TEXT);
