-- Units of measure for products, grouped by Type ("Produce", "Packaging").
CREATE TABLE tblPRODUCT_UOM (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL,
    AccountingCode text NOT NULL DEFAULT '',
    Type text NOT NULL
);
