-- Despatch lines (051_Despatch), in their plainest form: the sales order line a despatch carries,
-- how much is required and how much went.
CREATE TABLE tblDESPATCH_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    HeaderID uuid NOT NULL REFERENCES tblDESPATCH_HEADER (ID) ON DELETE CASCADE,
    SalesLine uuid NOT NULL REFERENCES tblSALES_ORDER_DETAIL (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    QuantityRequired numeric(18, 4) NOT NULL DEFAULT 0,
    DespatchedQuantity numeric(18, 4) NOT NULL DEFAULT 0,
    PalletType uuid REFERENCES tblPALLET_TYPE (ID),
    TrayType uuid REFERENCES tblTRAY_TYPE (ID)
);
