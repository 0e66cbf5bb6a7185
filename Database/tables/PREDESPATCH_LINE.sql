-- Pre-despatch lines (051_Despatch), in their plainest form: a product and quantity of a sales
-- order line that pallets are put aside for.
CREATE TABLE tblPREDESPATCH_LINE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    HeaderID uuid NOT NULL REFERENCES tblPREDESPATCH_HEADER (ID) ON DELETE CASCADE,
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    SalesLine uuid NOT NULL REFERENCES tblSALES_ORDER_DETAIL (ID),
    QuantityRequired numeric(18, 4) NOT NULL DEFAULT 0,
    DespatchLine uuid REFERENCES tblDESPATCH_DETAIL (ID),
    PalletType uuid REFERENCES tblPALLET_TYPE (ID),
    TrayType uuid REFERENCES tblTRAY_TYPE (ID)
);
