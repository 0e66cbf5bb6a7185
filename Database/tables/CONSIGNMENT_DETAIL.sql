-- Consignment lines (068_Consignments), in their plainest form: a product and quantity expected
-- on a consignment; the pallets received carry the line (tblPALLET.ConsignmentLine).
CREATE TABLE tblCONSIGNMENT_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    HeaderID uuid NOT NULL REFERENCES tblCONSIGNMENT_HEADER (ID) ON DELETE CASCADE,
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Quantity numeric(18, 4) NOT NULL DEFAULT 0
);
