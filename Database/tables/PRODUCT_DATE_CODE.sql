-- Product date codes (075_SalesOrders): for a customer's product, the fewest and most days of life
-- it must have at the depot, between two depot dates or, without dates, always.
CREATE TABLE tblPRODUCT_DATE_CODE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    DepotDateFrom timestamp,
    DepotDateTo timestamp,
    MinDays integer NOT NULL DEFAULT 0,
    MaxDays integer NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
