-- Sample database for the stand-in driver: sqlite3 prgbin/sample.db < stubs/odbc/sample.sql
-- PRODUCT uses Access column types, ORDERS SQL Server ones.
CREATE TABLE PRODUCT (
    ID INTEGER PRIMARY KEY,
    NAME VARCHAR,
    PRICE CURRENCY,
    CREATED DATETIME,
    FLAG BIT,
    NOTE LONGCHAR,
    IMAGE LONGBINARY
);
CREATE INDEX IDX_NAME ON PRODUCT (NAME);
INSERT INTO PRODUCT VALUES (1, 'りんご', 120, '2024-05-06 07:08:09', 1, '赤い "ふじ"', X'89504E47');
INSERT INTO PRODUCT VALUES (2, 'みかん, 温州', 80, '2024-05-07 10:00:00', 0, NULL, NULL);
INSERT INTO PRODUCT VALUES (3, 'O''Brien の紅茶', 300.5, '2024-06-01 00:00:00', 1, 'it''s', X'00FF');

CREATE TABLE ORDERS (
    ORDER_NO int PRIMARY KEY,
    PRODUCT_ID int,
    QTY smallint,
    ORDERED datetime,
    MEMO nvarchar
);
INSERT INTO ORDERS VALUES (1001, 1, 3, '2024-07-01 09:30:00', '至急');
INSERT INTO ORDERS VALUES (1002, 3, 1, '2024-07-02 14:00:00', NULL);
