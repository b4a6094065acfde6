-- Schema of the database file FieldEvent/field.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "Group_ItemZD" ("ItemGNum" TEXT, "ZB" TEXT, "XZ" TEXT);
CREATE TABLE "T_Group" ("GroupNo" TEXT, "GroupName" TEXT);
CREATE TABLE "T_REGISTEREDPROJECT" ("Grp" TEXT, "Item" TEXT, "GroupNAME" TEXT);
