-- Sales price schedules (075_SalesOrders): a customer's unit price for a product, either between
-- two dates or, without dates, its default price.
CREATE TABLE tblSALES_PRICE_SCHEDULE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    DateFrom timestamp,
    DateTo timestamp,
    UnitPrice numeric(18, 4) NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
