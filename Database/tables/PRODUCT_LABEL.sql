-- Product label assignments (039_ProductLabels): which label (a packaging product of a label group)
-- is used for a product, for one customer or for all (Customer NULL), between the use dates, with
-- its barcode, picture and P+ days (TempPPlus 0 = no temporary P+). One assignment per label,
-- customer and product.
CREATE TABLE tblPRODUCT_LABEL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Label uuid NOT NULL REFERENCES tblPRODUCT (ID),
    LabelType uuid NOT NULL,
    Customer uuid REFERENCES tblCUSTOMER (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    UseFrom timestamp NOT NULL,
    UseTo timestamp NOT NULL,
    BarCode text,
    Image bytea,
    StandardPPlus integer NOT NULL DEFAULT 0,
    TempPPlus integer NOT NULL DEFAULT 0,
    TempPPlusFrom timestamp NOT NULL,
    TempPPlusTo timestamp NOT NULL,
    PPlusRequired boolean NOT NULL DEFAULT true,
    Enabled boolean NOT NULL DEFAULT true,
    LastModified timestamp NOT NULL DEFAULT now(),
    LastModifiedBy uuid REFERENCES tblUSERS (ID),
    UNIQUE NULLS NOT DISTINCT (Label, Customer, Product)
);
