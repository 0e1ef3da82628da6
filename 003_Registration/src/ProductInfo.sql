-- The product database that frmReg reads, made into ProductInfo.mdb (SQLite) by run.sh.
CREATE TABLE CodeInfo (Product_Code TEXT, product_Name TEXT);
INSERT INTO CodeInfo VALUES ('CCENT105', 'CCENTExamSim');
INSERT INTO CodeInfo VALUES ('NPLUS007', 'NetworkplusSim');
