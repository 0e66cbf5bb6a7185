-- Consignment price schedules (068_Consignments): the unit price a supplier is paid for a product
-- between two dates, or always (a default price, without dates).
CREATE TABLE tblCONSIGNMENT_PRICE_SCHEDULE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Supplier uuid NOT NULL REFERENCES tblSUPPLIER (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    DateFrom timestamp,
    DateTo timestamp,
    UnitPrice numeric(18, 4) NOT NULL DEFAULT 0,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
