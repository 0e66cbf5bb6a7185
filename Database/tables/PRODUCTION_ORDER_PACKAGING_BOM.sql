-- The packaging one production order uses (043_ProductionOrder): how many of a packaging product
-- go into one tray. A new order takes its product's packaging lines; the lines go with their order.
CREATE TABLE tblPRODUCTION_ORDER_PACKAGING_BOM (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ProductionOrder uuid NOT NULL REFERENCES tblPRODUCTION_ORDER (ID) ON DELETE CASCADE,
    Packaging uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (ProductionOrder, Packaging)
);
