-- Tray types (038_TrayTypeMaintenance): the returnable trays produce is packed in, with their
-- accounting code, hire rate (ex VAT), weight in kilos and the count in stock (changed by 037's
-- requisitions and adjustments). The product group is optional; no screen sets it.
CREATE TABLE tblTRAY_TYPE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL UNIQUE,
    AccountingCode text NOT NULL DEFAULT '',
    Quantity integer NOT NULL DEFAULT 0,
    TrayHireRate numeric(18, 2) NOT NULL DEFAULT 0,
    Weight numeric(18, 3) NOT NULL DEFAULT 0,
    Active boolean NOT NULL DEFAULT true,
    ProductGroup uuid REFERENCES tblPRODUCT_GROUP (ID),
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
