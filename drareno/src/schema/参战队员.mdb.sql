-- Schema of the database file 参战队员.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "标准1" ("会员帐号" TEXT, "会员密码" TEXT);
CREATE TABLE "类型项目表" ("classname" TEXT, "项目名" TEXT);
CREATE TABLE "项目设置表" ("成绩格式" TEXT, "对应查询表" TEXT, "对应工作表" TEXT, "项目名" TEXT, "组别" TEXT);
