-- The packaging lines of a finished product's bill of materials (044_BillOfMaterialMaintenance):
-- how many of a packaging product go into one tray, and whether the line is in use. One line per
-- packaging product; the lines go with their product, a packaging product in use can't go.
CREATE TABLE tblBILL_OF_MATERIAL_PACKAGING (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID) ON DELETE CASCADE,
    Packaging uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    Active boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Product, Packaging)
);
