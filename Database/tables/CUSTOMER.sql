-- Customers (035_CustomerMaintenance): address, contacts, accounting codes (the external one is
-- the column AccountingCode), EDI codes, which date the labels show (best before / display until /
-- Julian), what the label room hides, the pallet label, and how sales are invoiced (frequency,
-- NULL for none; by depot). The account code is unique. The address, contact and code fields are
-- text the screen may leave empty; the flags are never NULL (the data layer converts them as is).
CREATE TABLE tblCUSTOMER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    AccountCode text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    AddressLine1 text NOT NULL DEFAULT '',
    AddressLine2 text NOT NULL DEFAULT '',
    City text NOT NULL DEFAULT '',
    County text NOT NULL DEFAULT '',
    Country text NOT NULL DEFAULT '',
    PostCode text NOT NULL DEFAULT '',
    Telephone text NOT NULL DEFAULT '',
    MainContact text NOT NULL DEFAULT '',
    MainContactEmail text NOT NULL DEFAULT '',
    AccountsContact text NOT NULL DEFAULT '',
    AccountsEmail text NOT NULL DEFAULT '',
    AccountingCode text NOT NULL DEFAULT '',
    PackerCode text NOT NULL DEFAULT '',
    SupplierCode text NOT NULL DEFAULT '',
    EDICompanyCode text NOT NULL DEFAULT '',
    EDICompanyGLN text NOT NULL DEFAULT '',
    RollingDays integer NOT NULL DEFAULT 0,
    UseBestBefore boolean NOT NULL DEFAULT false,
    UseDisplayUntil boolean NOT NULL DEFAULT false,
    UseJulianDate boolean NOT NULL DEFAULT false,
    LabelRoomHidePackedDate boolean NOT NULL DEFAULT false,
    LabelRoomHideHarvestDate boolean NOT NULL DEFAULT false,
    PalletLabel text NOT NULL DEFAULT '',
    Sales_Invoice_Frequency uuid REFERENCES tblSALES_INVOICE_FREQUENCY (ID),
    Sales_Invoice_By_Depot boolean NOT NULL DEFAULT false,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now()
);
