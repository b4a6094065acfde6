-- Schema of the database file sports.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "form_model" ("select_value" TEXT, "name" TEXT, "s_colume" TEXT, "s_width" TEXT, "s_height" TEXT, "col_name" TEXT, "col_color" TEXT, "col_first_name" TEXT, "col_seed_name" TEXT, "col_third_name" TEXT, "col_first_col" TEXT, "col_seed_col" TEXT, "col_third_col" TEXT);
CREATE TABLE "item" ("Name" TEXT, "CJGS" TEXT, "aunum" TEXT);
CREATE TABLE "item_columnwidth" ("项目" TEXT);
CREATE TABLE "itemgs" ("数据格式" TEXT, "项目" TEXT, "分组" TEXT);
CREATE TABLE "setsysitem" ("sno" INTEGER PRIMARY KEY AUTOINCREMENT, "c1" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT, "c5" TEXT, "c6" TEXT, "c7" TEXT, "c8" TEXT, "c9" TEXT, "c10" TEXT, "c11" TEXT);
CREATE TABLE "Users" ("ID" INTEGER PRIMARY KEY AUTOINCREMENT, "c1" TEXT, "c2" TEXT, "c3" TEXT);
CREATE TABLE "项目" ("数据格式" TEXT, "项目" TEXT, "分组" TEXT);
CREATE TABLE "PESCOREGRAD" ("ID" INTEGER PRIMARY KEY AUTOINCREMENT, "体育项目" TEXT, "性别" TEXT, "评分等级" TEXT, "评分起点" DOUBLE, "起点比较" TEXT, "评分止点" DOUBLE, "线下标识" TEXT, "评分" TEXT, "建立日期" DATETIME, "建立人" TEXT, "评分方式" TEXT);
CREATE TABLE "PESCOREGRAD_SCORE" ("评分等级" TEXT, "体育项目" TEXT, "姓名" TEXT, "班级" TEXT, "性别" TEXT, "评分" TEXT, "标识" TEXT, "评分起点" DOUBLE);
