-- Raw produce intake forecasts (066_Forecasting, frmForecasting_Product): per product group and
-- day, the harvest and purchase expected and the stock then, in the group's common-denominator
-- units. One forecast per group and day.
CREATE TABLE tblFORECAST_RAW (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    DateOfReceipt timestamp NOT NULL,
    Purchase integer NOT NULL DEFAULT 0,
    Harvest integer NOT NULL DEFAULT 0,
    Stock integer NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (ProductGroup, DateOfReceipt)
);
