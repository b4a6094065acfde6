-- Schema of the database file sports/allMatche.mdb beside sports.exe; the build makes the file from it with sqlite3.
CREATE TABLE "AffectationPDF" ("c0" TEXT, "c1" TEXT, "c2" TEXT, "c3" TEXT, "c4" TEXT, "c5" TEXT);
