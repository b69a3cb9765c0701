-- ProductInfo.mdb, the Registration program's database, as an SQLite file (the OleDb stand-in
-- opens the file named by Data Source= as SQLite). frmReg.vb (GetProdID and the function above it)
-- and frmEmail.vb (GetPID) only run
--   Select Product_Code from CodeInfo where product_Name ='EXAMSIM'
-- and keep the Product_Code of the last matching row; it prefixes the product ID shown to the user.
-- Load with: sqlite3 ProductInfo.mdb < schema.sql
CREATE TABLE CodeInfo (Product_Code TEXT COLLATE NOCASE, Product_Name TEXT COLLATE NOCASE);
INSERT INTO CodeInfo (Product_Code, Product_Name) VALUES ('CCNA125-0001', 'EXAMSIM');
