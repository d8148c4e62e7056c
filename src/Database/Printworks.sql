-- Printworks.sql: schema of catalog Printworks, the program's main catalog
-- (the "Initial catalog" of PrivomexSourceString; also written PrintWorks in the code).
-- One CREATE TABLE per table the program reads or writes, with every column it uses.
-- Plain T-SQL: tables and primary keys only, no data, views, procedures, indexes or foreign keys.
-- Dates kept as yyyyMMdd numbers (CreateDate, ModifyDate, 建檔日期, ...) are int; real dates are datetime.

-- ===== Settings, company, users =====

-- 系統選項設定: name/value settings (公用程序.取得系統選項設定, 寫入系統選項設定記錄, GetLongSet).
CREATE TABLE [系統選項設定] (
    [名稱] nvarchar(50) NOT NULL,
    [值] nvarchar(255) NULL,
    CONSTRAINT [PK_系統選項設定] PRIMARY KEY ([名稱])
);

-- CompanyAccount: own companies / invoice accounts (F041 print header, F083, GetCompanyInfo).
CREATE TABLE CompanyAccount (
    CompanyNo nvarchar(20) NOT NULL,
    CompanyName nvarchar(100) NULL,
    CompanySh nvarchar(50) NULL,
    AddressC nvarchar(200) NULL,
    Tel nvarchar(30) NULL,
    CONSTRAINT PK_CompanyAccount PRIMARY KEY (CompanyNo)
);

-- IsoNumber: ISO document number printed on a report (F083 via 取得單一值).
CREATE TABLE IsoNumber (
    ReportName nvarchar(50) NOT NULL,
    ReportIsoNumber nvarchar(50) NULL,
    CONSTRAINT PK_IsoNumber PRIMARY KEY (ReportName)
);

-- UserRights: one row per user, program and right, read by GetUserAdmission(program, altProgram, right, ...).
-- Rights in the code: iAddNew, iDelete, 新增, 刪除, 列印.
CREATE TABLE UserRights (
    Tsn int IDENTITY(1,1) NOT NULL,
    UserName nvarchar(50) NULL,
    ProgramName nvarchar(50) NULL,
    RightName nvarchar(20) NULL,
    CONSTRAINT PK_UserRights PRIMARY KEY (Tsn)
);

-- EL17A: employees (載入員工名單Table, 載入員工資料, 載入部門清單); EL17A2 is the name.
CREATE TABLE EL17A (
    EL17A0 nvarchar(20) NOT NULL,
    EL17A2 nvarchar(50) NULL,
    [部門] nvarchar(50) NULL,
    CONSTRAINT PK_EL17A PRIMARY KEY (EL17A0)
);

-- EL12: customers. EL120 code, EL121 short name (= 銷貨管理主表.客戶 = D014.CustomerName),
-- 客戶全銜 full name, EL123 telephone, EL127 tax number, EL129 address, 業務 salesperson (取得業務名稱).
CREATE TABLE EL12 (
    EL120 nvarchar(20) NOT NULL,
    EL121 nvarchar(50) NULL,
    [客戶全銜] nvarchar(100) NULL,
    EL123 nvarchar(30) NULL,
    EL127 nvarchar(20) NULL,
    EL129 nvarchar(200) NULL,
    [業務] nvarchar(50) NULL,
    CONSTRAINT PK_EL12 PRIMARY KEY (EL120)
);

-- ===== Accounting =====

-- D001_AccountingSubject: chart of accounts (F007, F008). LendingType -1 = debit-normal, 0 = credit-normal.
CREATE TABLE D001_AccountingSubject (
    AccountCode nvarchar(20) NOT NULL,
    AccountTitle nvarchar(100) NULL,
    LendingType int NULL,
    ControlSubject int NULL,
    SubjectType int NULL,
    CONSTRAINT PK_D001_AccountingSubject PRIMARY KEY (AccountCode)
);

-- D004_Subpoena_Main / _Details: accounting vouchers (F007 reads them from this catalog;
-- Frm_DeliveryReport2 reads the same tables in catalog LabPrint, see LabPrint.sql).
CREATE TABLE D004_Subpoena_Main (
    SubpoenaNo nvarchar(20) NOT NULL,
    SubpoenaDate int NULL,
    SubpoenaType nvarchar(20) NULL,
    AccNo nvarchar(20) NULL,
    Explain nvarchar(255) NULL,
    CONSTRAINT PK_D004_Subpoena_Main PRIMARY KEY (SubpoenaNo)
);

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

-- ===== Production and stock =====

-- D002_LabelWorkMain: label work orders (F041's 取得料號訂單號 reads the part and order numbers of a print
-- job for an invoice line's remark).
CREATE TABLE D002_LabelWorkMain (
    LabNo nvarchar(20) NOT NULL,
    NotDeliveredQuantity decimal(18,2) NULL,
    PartNo nvarchar(50) NULL,
    OrderNo nvarchar(50) NULL,
    CONSTRAINT PK_D002_LabelWorkMain PRIMARY KEY (LabNo)
);

-- D005_ProductManager: products and their stock (F010, Get產品庫存餘額).
CREATE TABLE D005_ProductManager (
    ProductNo nvarchar(20) NOT NULL,
    ProductName nvarchar(100) NULL,
    Specifications nvarchar(100) NULL,
    StockSurplusQuantity decimal(18,2) NULL,
    CONSTRAINT PK_D005_ProductManager PRIMARY KEY (ProductNo)
);

-- D025: product stock-take adjustments (F010). The detail table name is spelt as in the code.
CREATE TABLE D025_ProductInventoryingAdjustment_Main (
    ProductAdjuctmentNo nvarchar(20) NOT NULL,
    Explain nvarchar(255) NULL,
    PurchaseCondition nvarchar(20) NULL,
    CreateUser nvarchar(50) NULL,
    CreateDate int NULL,
    ModifyUser nvarchar(50) NULL,
    ModifyDate int NULL,
    CONSTRAINT PK_D025_ProductInventoryingAdjustment_Main PRIMARY KEY (ProductAdjuctmentNo)
);

CREATE TABLE D025_ProductlInventoryingAdjustment_Details (
    Tsn int IDENTITY(1,1) NOT NULL,
    ProductAdjuctmentNo nvarchar(20) NULL,
    ItemNo int NULL,
    ProductNo nvarchar(20) NULL,
    ProductName nvarchar(100) NULL,
    Unit nvarchar(10) NULL,
    StockPlace nvarchar(50) NULL,
    OriginalReserve decimal(18,2) NULL,
    AfterAdjustmentReserve decimal(18,2) NULL,
    Difference decimal(18,2) NULL,
    Explain1 nvarchar(255) NULL,
    CONSTRAINT PK_D025_ProductlInventoryingAdjustment_Details PRIMARY KEY (Tsn)
);

-- ===== Sales =====

-- 銷貨管理主表 / 明細: delivery (sales) notes (F041 builds an invoice from one, F083).
CREATE TABLE [銷貨管理主表] (
    [單據編號] nvarchar(20) NOT NULL,
    [開單日期] int NULL,
    [客戶] nvarchar(50) NULL,
    [業務] nvarchar(50) NULL,
    [稅金類別] nvarchar(10) NULL,
    [發票號碼] nvarchar(20) NULL,
    [結帳月份] nvarchar(6) NULL,
    [合計金額] decimal(18,2) NULL,
    [發票金額] decimal(18,2) NULL,
    [稅額] decimal(18,2) NULL,
    [應收金額] decimal(18,2) NULL,
    CONSTRAINT [PK_銷貨管理主表] PRIMARY KEY ([單據編號])
);

CREATE TABLE [銷貨管理明細] (
    [總序] int IDENTITY(1,1) NOT NULL,
    [單據編號] nvarchar(20) NULL,
    [項次] int NULL,
    [印件編號] nvarchar(20) NULL,
    [品名] nvarchar(100) NULL,
    [出貨數量] decimal(18,2) NULL,
    [請款數量] decimal(18,2) NULL,
    [單位] nvarchar(10) NULL,
    [單價] decimal(18,4) NULL,
    [小計] decimal(18,2) NULL,
    [備註] nvarchar(255) NULL,
    CONSTRAINT [PK_銷貨管理明細] PRIMARY KEY ([總序])
);

-- 銷貨退回主表 / 明細: sales returns as read by F083 (second half of its UNION ALL).
CREATE TABLE [銷貨退回主表] (
    [單據編號] nvarchar(20) NOT NULL,
    [開單日期] int NULL,
    [客戶] nvarchar(50) NULL,
    [業務] nvarchar(50) NULL,
    [發票號碼] nvarchar(20) NULL,
    [結帳月份] nvarchar(6) NULL,
    [合計金額] decimal(18,2) NULL,
    [發票金額] decimal(18,2) NULL,
    [稅額] decimal(18,2) NULL,
    [應退金額] decimal(18,2) NULL,
    CONSTRAINT [PK_銷貨退回主表] PRIMARY KEY ([單據編號])
);

CREATE TABLE [銷貨退回明細] (
    [總序] int IDENTITY(1,1) NOT NULL,
    [單據編號] nvarchar(20) NULL,
    [項次] int NULL,
    [印件編號] nvarchar(20) NULL,
    [品名] nvarchar(100) NULL,
    [退回數量] decimal(18,2) NULL,
    [計價數量] decimal(18,2) NULL,
    [單位] nvarchar(10) NULL,
    [單價] decimal(18,4) NULL,
    [小計] decimal(18,2) NULL,
    [備註] nvarchar(255) NULL,
    CONSTRAINT [PK_銷貨退回明細] PRIMARY KEY ([總序])
);

-- D023_DeliveryReturn_Main / _Details: sales-return documents (F002, K001, F083).
-- InvoiceDate is nvarchar: F002.SaveMain stores the text box as typed (not through Val), and it may be empty.
CREATE TABLE D023_DeliveryReturn_Main (
    DeliveryReturnNo nvarchar(20) NOT NULL,
    CustomerName nvarchar(50) NULL,
    SelaseName nvarchar(50) NULL,
    PayingMonth nvarchar(6) NULL,
    DeliveryNo nvarchar(20) NULL,
    TaxType nvarchar(10) NULL,
    InvoiceDate nvarchar(8) NULL,
    InvoiceNo nvarchar(20) NULL,
    InvoiceType int NULL,
    TaxRatio decimal(18,2) NULL,
    InvoiceAmount decimal(18,2) NULL,
    TaxAmount decimal(18,2) NULL,
    InvoiceTotalSum decimal(18,2) NULL,
    SumTotal decimal(18,2) NULL,
    ReturnSum decimal(18,2) NULL,
    StockNo nvarchar(20) NULL,
    SubpoenaNo nvarchar(20) NULL,
    CompanyNo nvarchar(20) NULL,
    CreateUser nvarchar(50) NULL,
    CreateDate int NULL,
    ModifyUser nvarchar(50) NULL,
    ModifyDate int NULL,
    Explain nvarchar(255) NULL,
    CONSTRAINT PK_D023_DeliveryReturn_Main PRIMARY KEY (DeliveryReturnNo)
);

CREATE TABLE D023_DeliveryReturn_Details (
    Tsn int IDENTITY(1,1) NOT NULL,
    DeliveryReturnNo nvarchar(20) NULL,
    ItemNo int NULL,
    LabNo nvarchar(20) NULL,
    ProductName nvarchar(100) NULL,
    ReturnsQuantity decimal(18,2) NULL,
    ValuationQuantity decimal(18,2) NULL,
    UnitPrice decimal(18,4) NULL,
    SubTotal decimal(18,2) NULL,
    Explain nvarchar(255) NULL,
    SubpoenaNo nvarchar(20) NULL,
    CancellingAccount nvarchar(20) NULL,
    ReversesRemainingSum decimal(18,2) NULL,
    CONSTRAINT PK_D023_DeliveryReturn_Details PRIMARY KEY (Tsn)
);

-- ===== Invoices =====

-- D014_SalesInvoice_Main / _Details: output (sales) invoices (F041).
-- InvoiceAccount holds the invoice book (D030_InvoiceBook.InvoiceBookMonth).
-- Iinvalid is nvarchar: 發票作廢 writes 'Y', SaveMain writes the box as it stands.
-- PrintDate is nvarchar: SaveMain writes the text box as typed (may be empty), the print stamp writes yyyyMMdd.
CREATE TABLE D014_SalesInvoice_Main (
    InvoiceNo nvarchar(20) NOT NULL,
    Tsn int IDENTITY(1,1) NOT NULL,
    InvoiceDate int NULL,
    InvoiceMonth nvarchar(10) NULL,
    InvoiceAccount nvarchar(20) NULL,
    CustomerName nvarchar(50) NULL,
    TaxType nvarchar(10) NULL,
    DesignateInvoice nvarchar(20) NULL,
    Iinvalid nvarchar(2) NULL,
    PrintDate nvarchar(8) NULL,
    SubTotal decimal(18,2) NULL,
    TaxAmount decimal(18,2) NULL,
    SumTotal decimal(18,2) NULL,
    Explain nvarchar(255) NULL,
    CreateUser nvarchar(50) NULL,
    CreateDate int NULL,
    ModifyUser nvarchar(50) NULL,
    ModifyDate int NULL,
    CONSTRAINT PK_D014_SalesInvoice_Main PRIMARY KEY (InvoiceNo)
);

CREATE TABLE D014_SalesInvoice_Details (
    Tsn int IDENTITY(1,1) NOT NULL,
    InvoiceNo nvarchar(20) NULL,
    ItemNo int NULL,
    ProductName nvarchar(100) NULL,
    Quantity decimal(18,2) NULL,
    Unit nvarchar(10) NULL,
    UnitPrice decimal(18,4) NULL,
    Amount decimal(18,2) NULL,
    DeliveryType nvarchar(20) NULL,
    Explain nvarchar(255) NULL,
    CONSTRAINT PK_D014_SalesInvoice_Details PRIMARY KEY (Tsn)
);

-- D030_InvoiceBook: invoice books (F041 takes the next number, F080 maintains them).
-- InvoiceType: the kind of book, shown in F041's Label4 and choosing its print (電子發票, 401發票, 手開發票).
CREATE TABLE D030_InvoiceBook (
    InvoiceBookMonth nvarchar(20) NOT NULL,
    InvoiceAccount nvarchar(20) NULL,
    InvoiceType nvarchar(20) NULL,
    StartNo nvarchar(12) NULL,
    EndNo nvarchar(12) NULL,
    NowNo nvarchar(12) NULL,
    NowDate datetime NULL,
    CONSTRAINT PK_D030_InvoiceBook PRIMARY KEY (InvoiceBookMonth)
);

-- D032_InvoicePrintSet: electronic-invoice print layout (F127). *_FontBold holds the numeric FontStyle.
CREATE TABLE D032_InvoicePrintSet (
    CheckSetNo nvarchar(20) NOT NULL,
    Tsn int IDENTITY(1,1) NOT NULL,
    Bank nvarchar(50) NULL,
    Paper_Left decimal(18,2) NULL,
    Paper_Top decimal(18,2) NULL,
    Paper_Distance decimal(18,2) NULL,
    InvoiceeNo_FontName nvarchar(50) NULL,
    InvoiceeNo_FontSize float NULL,
    InvoiceeNo_FontBold int NULL,
    InvoiceeNo_Top decimal(18,2) NULL,
    InvoiceeNo_Left decimal(18,2) NULL,
    Customer_FontName nvarchar(50) NULL,
    Customer_FontSize float NULL,
    Customer_FontBold int NULL,
    Customer_Top decimal(18,2) NULL,
    Customer_Left decimal(18,2) NULL,
    Address_FontName nvarchar(50) NULL,
    Address_FontSize float NULL,
    Address_FontBold int NULL,
    Address_Top decimal(18,2) NULL,
    Address_Left decimal(18,2) NULL,
    YearFontName nvarchar(50) NULL,
    YearFontSize float NULL,
    YearFontBold int NULL,
    YearTop decimal(18,2) NULL,
    YearLeft decimal(18,2) NULL,
    MonthTop decimal(18,2) NULL,
    MonthLeft decimal(18,2) NULL,
    DayTop decimal(18,2) NULL,
    DayLeft decimal(18,2) NULL,
    CreateUser nvarchar(50) NULL,
    CreateDate int NULL,
    ModifyUser nvarchar(50) NULL,
    ModifyDate int NULL,
    CONSTRAINT PK_D032_InvoicePrintSet PRIMARY KEY (CheckSetNo)
);

-- D033_InvoicePrintSet_Main / _Details: 401 invoice form positions (F041 設定401發票列印位置).
CREATE TABLE D033_InvoicePrintSet_Main (
    InvoicePrintSettNo nvarchar(20) NOT NULL,
    BlowHeight decimal(18,2) NULL,
    CONSTRAINT PK_D033_InvoicePrintSet_Main PRIMARY KEY (InvoicePrintSettNo)
);

CREATE TABLE D033_InvoicePrintSet_Details (
    Tsn int IDENTITY(1,1) NOT NULL,
    InvoicePrintSettNo nvarchar(20) NULL,
    ItemName nvarchar(20) NULL,
    I_Left decimal(18,2) NULL,
    I_top decimal(18,2) NULL,
    CONSTRAINT PK_D033_InvoicePrintSet_Details PRIMARY KEY (Tsn)
);

-- ===== Bonus =====

-- 獎金管理主表 / 明細: monthly bonus documents (F011, F011A, F012, K001). 月份 is yyyyMM text.
CREATE TABLE [獎金管理主表] (
    [單據編號] nvarchar(20) NOT NULL,
    [總序] int IDENTITY(1,1) NOT NULL,
    [月份] nvarchar(6) NULL,
    [FieldEnd] nvarchar(50) NULL,
    [備註] nvarchar(255) NULL,
    [建檔者] nvarchar(50) NULL,
    [建檔日期] int NULL,
    [修改者] nvarchar(50) NULL,
    [修改日期] int NULL,
    CONSTRAINT [PK_獎金管理主表] PRIMARY KEY ([單據編號])
);

CREATE TABLE [獎金管理明細] (
    [總序] int IDENTITY(1,1) NOT NULL,
    [單據編號] nvarchar(20) NULL,
    [項次] int NULL,
    [員工姓名] nvarchar(50) NULL,
    [業績] decimal(18,2) NULL,
    [計價方式] nvarchar(20) NULL,
    [比率] decimal(18,4) NULL,
    [提撥金額] float NULL,
    [業績獎金] float NULL,
    [團體獎金] float NULL,
    [備註] nvarchar(255) NULL,
    CONSTRAINT [PK_獎金管理明細] PRIMARY KEY ([總序])
);

-- 獎金規則主表 / 明細: bonus rules per employee and sales band (F011/F011A 填入獎金規則, K001, F003).
-- 員工姓名 only in the header and 金額起/金額迄 only in the lines: the rule query names them unqualified.
CREATE TABLE [獎金規則主表] (
    [單據編號] nvarchar(20) NOT NULL,
    [員工姓名] nvarchar(50) NULL,
    [備註] nvarchar(255) NULL,
    [建檔者] nvarchar(50) NULL,
    [建檔日期] int NULL,
    [修改者] nvarchar(50) NULL,
    [修改日期] int NULL,
    CONSTRAINT [PK_獎金規則主表] PRIMARY KEY ([單據編號])
);

CREATE TABLE [獎金規則明細] (
    [總序] int IDENTITY(1,1) NOT NULL,
    [單據編號] nvarchar(20) NULL,
    [項次] int NULL,
    [金額起] decimal(18,2) NULL,
    [金額迄] decimal(18,2) NULL,
    [提撥方式] nvarchar(20) NULL,
    [總金額或比率] decimal(18,4) NULL,
    [提撥比率] decimal(18,4) NULL,
    [備註] nvarchar(255) NULL,
    CONSTRAINT [PK_獎金規則明細] PRIMARY KEY ([總序])
);

-- ===== Messages and SMS =====

-- D024_Immediate_Communication: messages between users (F004 writes, F025 lists and clears, F005_閱讀留言 reads).
-- Reada defaults to 0 because F004's INSERT never writes it and the code tests it as a number (Reada=1).
CREATE TABLE D024_Immediate_Communication (
    Tsn int IDENTITY(1,1) NOT NULL,
    Sender nvarchar(50) NULL,
    Receiver nvarchar(50) NULL,
    Message nvarchar(1000) NULL,
    SenderDate datetime NULL,
    ReadDate datetime NULL,
    Reada bit NULL DEFAULT 0,
    receipt bit NULL,
    CONSTRAINT PK_D024_Immediate_Communication PRIMARY KEY (Tsn)
);

-- D138_NewBrief: sent SMS messages (F107).
CREATE TABLE D138_NewBrief (
    Tsn int IDENTITY(1,1) NOT NULL,
    SendUser nvarchar(50) NULL,
    ComputerName nvarchar(50) NULL,
    Subject nvarchar(100) NULL,
    SendDate datetime NULL,
    ToPhones nvarchar(1000) NULL,
    Information nvarchar(1000) NULL,
    CONSTRAINT PK_D138_NewBrief PRIMARY KEY (Tsn)
);
