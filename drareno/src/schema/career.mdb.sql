-- Schema of the database file career.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "time" ("jh" TEXT, "wek" TEXT, "c2" TEXT, "星期一上課時間" TEXT, "星期二上課時間" TEXT, "星期三上課時間" TEXT, "星期四上課時間" TEXT, "c7" TEXT);
