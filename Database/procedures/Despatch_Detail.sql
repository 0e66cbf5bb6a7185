-- DalviTra.Despatch_Detail, in its plainest form: one despatch line by ID or sales order line,
-- with the sales line's price.
CREATE FUNCTION rppsp_DESPATCH_DETAIL_Detail_Select(ID uuid DEFAULT NULL, SalesLine uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "Product" uuid, "QuantityRequired" numeric, "DespatchedQuantity" numeric,
               "PriceExVat" numeric, "SalesLine" uuid, "PalletType" uuid, "TrayType" uuid)
LANGUAGE sql AS $$
    SELECT d.ID, d.HeaderID, d.Product, d.QuantityRequired, d.DespatchedQuantity, s.PriceExVAT, d.SalesLine,
           d.PalletType, d.TrayType
    FROM tblDESPATCH_DETAIL d JOIN tblSALES_ORDER_DETAIL s ON s.ID = d.SalesLine
    WHERE d.ID = $1 OR ($1 IS NULL AND d.SalesLine = $2)
$$;

-- The lines of a despatch, or the despatch lines of a sales order line (046 lists the pallets of a
-- despatch line by line).
CREATE FUNCTION rppsp_DESPATCH_DETAIL_List_Select(HeaderID uuid DEFAULT NULL, SalesOrderDetail uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Product" text, "Quantity Required" numeric, "Despatched Quantity" numeric)
LANGUAGE sql AS $$
    SELECT d.ID, pr.Name, d.QuantityRequired, d.DespatchedQuantity
    FROM tblDESPATCH_DETAIL d JOIN tblPRODUCT pr ON pr.ID = d.Product
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL) AND ($1 IS NULL OR d.HeaderID = $1) AND ($2 IS NULL OR d.SalesLine = $2)
    ORDER BY pr.Name
$$;
