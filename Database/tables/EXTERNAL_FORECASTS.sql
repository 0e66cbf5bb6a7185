-- The 14-day customer forecast (050_StandaloneForecasting, class Forecasts): per customer, product
-- and day, the order quantity (and whether it was entered by hand), promotion override, bag
-- labelling (PackagingStock), product stock and its source (MANUALENTRY, MASSSTOCK, YESTERDAY),
-- rollovers, harvest counts, waste and the product's unit, count and yield. A bin product line of
-- a group has no customer or product. One line per customer, group, product and day.
CREATE TABLE tblEXTERNAL_FORECASTS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Customer uuid REFERENCES tblCUSTOMER (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Product uuid REFERENCES tblPRODUCT (ID),
    Date timestamp NOT NULL,
    OrderQuantity numeric(18, 4) NOT NULL DEFAULT 0,
    ManualEntry boolean NOT NULL DEFAULT false,
    PromotionalOverride boolean NOT NULL DEFAULT false,
    PackagingStock numeric(18, 4) NOT NULL DEFAULT 0,
    PackagingStockRollover numeric(18, 4) NOT NULL DEFAULT 0,
    ProductStock numeric(18, 4) NOT NULL DEFAULT 0,
    ProductStockRollover numeric(18, 4) NOT NULL DEFAULT 0,
    ProductStockSource text NOT NULL DEFAULT 'YESTERDAY',
    HarvestCount numeric(18, 4) NOT NULL DEFAULT 0,
    TodaysTotalHarvestCount numeric(18, 4) NOT NULL DEFAULT 0,
    Waste numeric(18, 4) NOT NULL DEFAULT 0,
    RolloverStockUsed numeric(18, 4) NOT NULL DEFAULT 0,
    BinProduct boolean NOT NULL DEFAULT false,
    ProductUnitOfMeasure uuid REFERENCES tblPRODUCT_UOM (ID),
    ProductUnitCount numeric(18, 4) NOT NULL DEFAULT 0,
    Yield numeric(18, 4) NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE NULLS NOT DISTINCT (Customer, ProductGroup, Product, Date)
);
