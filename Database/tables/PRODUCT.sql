-- Products (059_ProductMaintenance): produce (Produce, raw material and/or finished) and
-- packaging products (Produce false, in a packaging group) share this table and its unique code.
-- QA re-test and old-stock ages are hours, -1 when not set. The packaging fields (label type,
-- lead days, stock warning levels, unit price, QA check templates, waste %) are for packaging.
CREATE TABLE tblPRODUCT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ProductCode text NOT NULL UNIQUE,
    Name text NOT NULL,
    ShortName text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Units numeric(18, 4) NOT NULL DEFAULT 1,
    UnitOfMeasure uuid REFERENCES tblPRODUCT_UOM (ID),
    RawMaterial boolean NOT NULL DEFAULT false,
    Finished boolean NOT NULL DEFAULT false,
    Produce boolean NOT NULL DEFAULT true,
    PreferredCustomer uuid REFERENCES tblCUSTOMER (ID),
    DefaultTraysPerPallet integer NOT NULL DEFAULT 1,
    UnitsInTray integer NOT NULL DEFAULT 1,
    DefaultTrayWeight numeric(18, 4) NOT NULL DEFAULT 0,
    PalletType uuid REFERENCES tblPALLET_TYPE (ID),
    TrayType uuid REFERENCES tblTRAY_TYPE (ID),
    DefaultVatCode uuid REFERENCES tblVAT (ID),
    AccountingCode text NOT NULL DEFAULT '',
    NominalCode text NOT NULL DEFAULT '',
    BelbevikCode text NOT NULL DEFAULT '',
    ExternalCode text NOT NULL DEFAULT '',
    QARetestDays integer NOT NULL DEFAULT -1,
    OldStockDays integer NOT NULL DEFAULT -1,
    BOMPercentage boolean NOT NULL DEFAULT true,
    Specification uuid REFERENCES tblPRODUCT_SPECIFICATION_HEADER (ID),
    Costing_Overhead_Rate_Tray numeric(18, 4) NOT NULL DEFAULT 0,
    Costing_Transport_Rate_Tray numeric(18, 4) NOT NULL DEFAULT 0,
    Grading_Last_Yield numeric(18, 4) NOT NULL DEFAULT 0,
    DefaultColdStore uuid REFERENCES tblCOLDSTORE_HEADER (ID),
    WarnBeforeUsingOnTS boolean NOT NULL DEFAULT false,
    Tag text,
    ExportStock boolean NOT NULL DEFAULT false,
    BinProduct boolean NOT NULL DEFAULT false,
    BulkProduct boolean NOT NULL DEFAULT false,
    Type uuid REFERENCES tblCONTROL_DATA (ID),
    LeadTimeDays integer NOT NULL DEFAULT 1,
    AmberWarningLevel integer NOT NULL DEFAULT 0,
    RedWarningLevel integer NOT NULL DEFAULT 0,
    UnitPriceExVat numeric(18, 4) NOT NULL DEFAULT 0,
    QACheckTemplate uuid REFERENCES tblQA_CHECK_TEMPLATE_HEADER (ID),
    QACheckTemplate_Usage uuid REFERENCES tblQA_CHECK_TEMPLATE_HEADER (ID),
    QACheckTemplate_Allocation uuid REFERENCES tblQA_CHECK_TEMPLATE_HEADER (ID),
    DefaultWastePercentage integer NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);

-- Customer product codes for EDI orders: one code per customer.
CREATE TABLE tblPRODUCTS_EDI (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    EDICode text NOT NULL,
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Enabled boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Customer, EDICode)
);

-- What a product may be turned into (Product -> NewProduct); goes with the product it belongs to.
CREATE TABLE tblPRODUCT_TRANSFORM (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID) ON DELETE CASCADE,
    NewProduct uuid NOT NULL REFERENCES tblPRODUCT (ID),
    AddedBy uuid NOT NULL,
    AddedDate timestamp NOT NULL DEFAULT now(),
    UNIQUE (Product, NewProduct)
);
