-- Sales order lines (075_SalesOrders): a product, quantity, price (VAT as a rate in per cent) of an
-- order, with its tray and pallet types and place in the order. A line imported from an order file
-- keeps its line number, once per order.
CREATE TABLE tblSALES_ORDER_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblSALES_ORDER_HEADER (ID) ON DELETE CASCADE,
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Qty numeric(18, 4) NOT NULL DEFAULT 0,
    Status uuid NOT NULL REFERENCES tblSTATUS (ID),
    PriceExVAT numeric(18, 4) NOT NULL DEFAULT 0,
    VAT numeric(18, 4) NOT NULL DEFAULT 0,
    TrayType uuid REFERENCES tblTRAY_TYPE (ID),
    PalletType uuid REFERENCES tblPALLET_TYPE (ID),
    SortOrder integer,
    ImportLineNo numeric(18, 4),
    EnteredBy uuid NOT NULL,
    EnteredDate timestamp NOT NULL DEFAULT now(),
    ModifiedBy uuid NOT NULL,
    ModifiedDate timestamp NOT NULL DEFAULT now(),
    UNIQUE (Header, ImportLineNo)
);
