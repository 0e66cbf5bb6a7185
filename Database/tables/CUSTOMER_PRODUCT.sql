-- The products a customer takes (035_CustomerMaintenance); production orders (043) and sales
-- forecasts (066) offer these. A product is on a customer's list once.
CREATE TABLE tblCUSTOMER_PRODUCT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (Customer, Product)
);
