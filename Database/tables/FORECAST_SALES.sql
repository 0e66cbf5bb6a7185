-- Sales forecasts (066_Forecasting, frmForecasting_Product): the units of a product a customer is
-- expected to take on a day, filed under the product group the forecast was entered for. One
-- forecast per customer, product and day.
CREATE TABLE tblFORECAST_SALES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    OrderDate timestamp NOT NULL,
    Value integer NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Customer, Product, OrderDate)
);
