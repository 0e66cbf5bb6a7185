-- Bills of material (044_BillOfMaterialMaintenance): the raw-material lines of a finished product,
-- each a material of a product group (NULL Material: "ANY" of the group) in units (kg for Kg
-- products) or as a produce percentage, stored in whole percent (50 = 50 %). One line per
-- material and group of a product. The lines go with the product they belong to; a product used
-- as a material is in use.
CREATE TABLE tblBOM (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID) ON DELETE CASCADE,
    Material uuid REFERENCES tblPRODUCT (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Units numeric(18, 4) NOT NULL DEFAULT 0,
    WasteFactor numeric(18, 4) NOT NULL DEFAULT 0,
    ProducePercentage numeric(18, 4) NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE NULLS NOT DISTINCT (Product, ProductGroup, Material)
);
