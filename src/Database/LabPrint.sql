-- LabPrint.sql: schema of catalog LabPrint, which the program reaches only through three-part names
-- (LabPrint.dbo.D004_Subpoena_Main / _Details in Frm_DeliveryReport2: 列印傳票, 列印日記帳).
-- Plain T-SQL: tables and primary keys only, no data, views, procedures, indexes or foreign keys.
-- The same two tables also exist in Printworks (F007 reads them there); the columns are the same.

-- D004_Subpoena_Main: voucher headers. SubpoenaDate is a yyyyMMdd number.
CREATE TABLE D004_Subpoena_Main (
    SubpoenaNo nvarchar(20) NOT NULL,
    SubpoenaDate int NULL,
    SubpoenaType nvarchar(20) NULL,
    AccNo nvarchar(20) NULL,
    Explain nvarchar(255) NULL,
    CONSTRAINT PK_D004_Subpoena_Main PRIMARY KEY (SubpoenaNo)
);

-- D004_Subpoena_Details: voucher lines. Borrow is 借 or 貸.
CREATE TABLE D004_Subpoena_Details (
    Tsn int IDENTITY(1,1) NOT NULL,
    SubpoenaNo nvarchar(20) NULL,
    ItemNo int NULL,
    SubjectCode nvarchar(20) NULL,
    SubjectName nvarchar(100) NULL,
    Borrow nvarchar(2) NULL,
    Amount decimal(18,2) NULL,
    Explain nvarchar(255) NULL,
    CONSTRAINT PK_D004_Subpoena_Details PRIMARY KEY (Tsn)
);
