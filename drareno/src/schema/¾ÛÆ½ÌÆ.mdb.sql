-- Schema of the database file ¾ÛÆ½ÌÆ.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "itmng_info" ("item_fml" TEXT, "itmng_name" TEXT, "tgnm" TEXT);
