-- Pallet types (042_PalletTypeMaintenance): the code (Name) pallets are known by, the code the
-- accounts know them by, the hire rate per pallet, the empty weight in kilos and the stock held.
-- ProductGroup is not entered by any screen yet.
CREATE TABLE tblPALLET_TYPE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    AccountingCode text NOT NULL DEFAULT '',
    Pallet_Hire_Rate numeric(18, 2) NOT NULL DEFAULT 0,
    Weight numeric(18, 3) NOT NULL DEFAULT 0,
    Quantity integer NOT NULL DEFAULT 0,
    ProductGroup uuid REFERENCES tblPRODUCT_GROUP (ID),
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
