-- Stands in for the Sage accounts data the program reads through the Sage ODBC data source
-- (frmCompany GetSageCustomers and GetCoyBal, frmInvoice GetSageCustomers, frmSettings
-- btnTestSage): the one table and the columns those SELECTs name, in SQLite, with no rows.
-- Made into a database and registered as a DSN by stubs/sage/odbc.sh.
CREATE TABLE IF NOT EXISTS SALES_LEDGER (
  ACCOUNT_REF VARCHAR(8) NOT NULL PRIMARY KEY,
  NAME VARCHAR(60),
  ADDRESS_1 VARCHAR(60),
  ADDRESS_2 VARCHAR(60),
  ADDRESS_3 VARCHAR(60),
  ADDRESS_4 VARCHAR(60),
  ADDRESS_5 VARCHAR(60),
  TELEPHONE VARCHAR(30),
  FAX VARCHAR(30),
  E_MAIL VARCHAR(255),
  WEB_ADDRESS VARCHAR(255),
  BALANCE DOUBLE DEFAULT 0,
  CREDIT_LIMIT DOUBLE DEFAULT 0
);
