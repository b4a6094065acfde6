-- Schema of the database file Database/Database.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "List_dfdesk" ("item_name" TEXT, "ID" TEXT);
