-- Test data for SoftKuB2: a SQLite database made with `sqlite3 <file> < testdata.sql`, reached through an
-- ODBC DSN (SQLite3 ODBC driver). Dates are 'YYYY-MM-DD' text in a DATE column, so the ODBC driver reports
-- SQL_TYPE_DATE and the query result column is System.DateTime; Amount (REAL) comes back as System.Double.
CREATE TABLE Sales (SaleDate DATE, Region TEXT, Product TEXT, Amount REAL);
INSERT INTO Sales VALUES ('2023-01-15', 'North', 'Apples', 100);
INSERT INTO Sales VALUES ('2023-02-20', 'South', 'Pears', 150);
INSERT INTO Sales VALUES ('2023-04-10', 'North', 'Pears', 200);
INSERT INTO Sales VALUES ('2023-05-05', 'South', 'Apples', 50);
INSERT INTO Sales VALUES ('2023-08-12', 'North', 'Apples', 120);
INSERT INTO Sales VALUES ('2023-11-30', 'South', 'Pears', 80);
INSERT INTO Sales VALUES ('2024-01-08', 'North', 'Pears', 90);
INSERT INTO Sales VALUES ('2024-03-14', 'South', 'Apples', 110);
INSERT INTO Sales VALUES ('2024-06-21', 'North', 'Apples', 130);
INSERT INTO Sales VALUES ('2024-07-04', 'South', 'Pears', 70);
INSERT INTO Sales VALUES ('2024-09-09', 'North', 'Pears', 60);
INSERT INTO Sales VALUES ('2024-12-24', 'South', 'Apples', 140);
