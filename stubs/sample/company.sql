-- Stands in for the accounting system's data: the receivables tables of one sample company
-- (database DEMO01 on the sample server localhost), with only the columns that the program's
-- queries name. Dates are yyyymmdd numbers, amounts decimals, text never NULL.
-- AROBL.TRXTYPETXT: 1 invoice, 2 debit note, 3 credit note (its amounts negative).

CREATE TABLE CSCOM (
    AUDTORG char(6) NOT NULL PRIMARY KEY
)

CREATE TABLE TXAUTH (
    AUTHORITY char(12) NOT NULL PRIMARY KEY
)

CREATE TABLE ARRTA (
    CODETERM char(6) NOT NULL PRIMARY KEY,
    TEXTDESC char(60) NOT NULL
)

CREATE TABLE ARCUS (
    IDCUST char(12) NOT NULL PRIMARY KEY,
    NAMECUST char(60) NOT NULL,
    CODETERR char(6) NOT NULL,
    TEXTSTRE1 char(60) NOT NULL,
    TEXTSTRE2 char(60) NOT NULL,
    TEXTSTRE3 char(60) NOT NULL,
    TEXTSTRE4 char(60) NOT NULL,
    NAMECITY char(30) NOT NULL,
    CODESTTE char(30) NOT NULL,
    TEXTPHON1 char(30) NOT NULL,
    TEXTPHON2 char(30) NOT NULL
)

CREATE TABLE AROBL (
    IDCUST char(12) NOT NULL,
    IDINVC char(22) NOT NULL,
    CNTBTCH decimal(9,0) NOT NULL,
    CNTITEM decimal(7,0) NOT NULL,
    TRXTYPETXT smallint NOT NULL,
    IDCUSTPO char(22) NOT NULL,
    CODETERM char(6) NOT NULL,
    CODETAX1 char(12) NOT NULL,
    DATEINVC decimal(9,0) NOT NULL,
    DATEDUE decimal(9,0) NOT NULL,
    AMTBASE1HC decimal(19,3) NOT NULL,
    AMTTXBLHC decimal(19,3) NOT NULL,
    AMTTAXHC decimal(19,3) NOT NULL,
    AMTDUEHC decimal(19,3) NOT NULL,
    AMTDUETC decimal(19,3) NOT NULL,
    PRIMARY KEY (IDCUST, IDINVC)
)

CREATE TABLE ARIBH (
    CNTBTCH decimal(9,0) NOT NULL,
    CNTITEM decimal(7,0) NOT NULL,
    IDCUST char(12) NOT NULL,
    IDINVC char(22) NOT NULL,
    AMTTAXTOT decimal(19,3) NOT NULL,
    PRIMARY KEY (CNTBTCH, CNTITEM)
)

CREATE TABLE ARIBD (
    CNTBTCH decimal(9,0) NOT NULL,
    CNTITEM decimal(7,0) NOT NULL
)

INSERT INTO CSCOM (AUDTORG) VALUES ('DEMO01')

INSERT INTO TXAUTH (AUTHORITY) VALUES ('VAT7')

INSERT INTO ARRTA (CODETERM, TEXTDESC) VALUES
    ('30', 'Net 30 days'),
    ('60', 'Net 60 days')

INSERT INTO ARCUS (IDCUST, NAMECUST, CODETERR, TEXTSTRE1, TEXTSTRE2, TEXTSTRE3, TEXTSTRE4, NAMECITY, CODESTTE, TEXTPHON1, TEXTPHON2) VALUES
    ('BK0001', 'Siam Trading Co., Ltd.', 'BKK', '12 Silom Road', 'Suriyawong', 'Bang Rak', '', 'Bangkok', '10500', '02-111-2233', ''),
    ('BK0002', 'Riverside Foods Co., Ltd.', 'BKK', '88 Charoen Krung Road', 'Bang Kho Laem', '', '', 'Bangkok', '10120', '02-444-5566', '02-444-5567'),
    ('CM0001', 'Northern Crafts Ltd.', 'CNX', '5 Nimmanhaemin Road', 'Suthep', 'Mueang', '', 'Chiang Mai', '50200', '053-222-333', '')

-- Batch 1 holds the October documents, batch 2 the November ones; IN000300 is paid (nothing due).
INSERT INTO AROBL (IDCUST, IDINVC, CNTBTCH, CNTITEM, TRXTYPETXT, IDCUSTPO, CODETERM, CODETAX1, DATEINVC, DATEDUE, AMTBASE1HC, AMTTXBLHC, AMTTAXHC, AMTDUEHC, AMTDUETC) VALUES
    ('BK0001', 'IN000101', 1, 1, 1, 'PO-2026-015', '30', 'VAT7', 20261005, 20261104, 10000, 10000, 700, 10700, 10700),
    ('BK0001', 'IN000102', 1, 2, 1, '', '30', 'VAT7', 20261020, 20261119, 5000, 0, 0, 5000, 5000),
    ('BK0001', 'IN000103', 2, 1, 1, '', '30', 'VAT7', 20261110, 20261210, 2500, 0, 0, 2500, 2500),
    ('BK0001', 'CN000101', 2, 2, 3, '', '30', 'VAT7', 20261115, 20261115, -500, 0, 0, -500, -500),
    ('BK0002', 'IN000201', 1, 3, 1, '', '30', 'VAT7', 20261012, 20261111, 3200, 0, 0, 3200, 3200),
    ('BK0002', 'IN000202', 2, 3, 1, '', '30', 'VAT7', 20261103, 20261203, 4800, 0, 0, 4800, 4800),
    ('BK0002', 'DN000201', 2, 4, 2, '', '30', 'VAT7', 20261120, 20261220, 300, 0, 0, 300, 300),
    ('CM0001', 'IN000300', 1, 4, 1, '', '60', 'VAT7', 20260930, 20261129, 900, 0, 0, 0, 0),
    ('CM0001', 'IN000301', 1, 5, 1, '', '60', 'VAT7', 20261008, 20261207, 12000, 0, 0, 12000, 12000),
    ('CM0001', 'IN000302', 2, 5, 1, '', '60', 'VAT7', 20261118, 20270117, 6500, 0, 0, 6500, 6500)

INSERT INTO ARIBH (CNTBTCH, CNTITEM, IDCUST, IDINVC, AMTTAXTOT) VALUES
    (1, 1, 'BK0001', 'IN000101', 700),
    (1, 2, 'BK0001', 'IN000102', 0),
    (2, 1, 'BK0001', 'IN000103', 0),
    (2, 2, 'BK0001', 'CN000101', 0),
    (1, 3, 'BK0002', 'IN000201', 0),
    (2, 3, 'BK0002', 'IN000202', 0),
    (2, 4, 'BK0002', 'DN000201', 0),
    (1, 4, 'CM0001', 'IN000300', 0),
    (1, 5, 'CM0001', 'IN000301', 0),
    (2, 5, 'CM0001', 'IN000302', 0)

-- One row per detail line; IN000101 has two, which the queries fold into one.
INSERT INTO ARIBD (CNTBTCH, CNTITEM) VALUES
    (1, 1), (1, 1), (1, 2), (2, 1), (2, 2), (1, 3), (2, 3), (2, 4), (1, 4), (1, 5), (2, 5)
