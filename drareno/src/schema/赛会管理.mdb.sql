-- Schema of the database file 赛会管理.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "入场表" ("单位序号" TEXT, "单位名称" TEXT, "姓名" TEXT, "参赛项名称" TEXT, "参赛编号" TEXT, "参赛组别" TEXT, "成绩" TEXT, "项目顺序" TEXT);
CREATE TABLE "项目" ("项目名称" TEXT, "项目分настройка" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT, "c5" TEXT, "c6" TEXT, "c7" TEXT, "c8" TEXT, "c9" TEXT, "c10" TEXT, "c11" TEXT, "组别名称" TEXT);
