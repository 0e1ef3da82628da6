-- The exam database that frmSelExam reads, made into ExamDetails.mdb (SQLite) by run.sh.
CREATE TABLE ExamInfo (ExamNum TEXT, ExamTitle TEXT);
INSERT INTO ExamInfo VALUES ('101', 'Networking');
INSERT INTO ExamInfo VALUES ('100-105', 'CCENT');
