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
-- despatch line by line; 051's despatch screen edits them: the order line's quantity and status, how
-- much other despatches of that order line require, the pallet and tray types as Guids to edit).
CREATE FUNCTION rppsp_DESPATCH_DETAIL_List_Select(HeaderID uuid DEFAULT NULL, SalesOrderDetail uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "SalesLineID" uuid, "Product" text, "Order Qty" numeric, "Quantity Required" numeric,
               "Despatched Quantity" numeric, "Already Despatched" numeric, "Qty On Other Despatch" numeric,
               "Order Status" text, "PriceExVat" numeric, "OrigPalletType" uuid, "OrigTrayType" uuid)
LANGUAGE sql AS $$
    SELECT d.ID, d.SalesLine, pr.Name, s.Qty, d.QuantityRequired, d.DespatchedQuantity, d.DespatchedQuantity,
           coalesce((SELECT sum(o.QuantityRequired) FROM tblDESPATCH_DETAIL o WHERE o.SalesLine = d.SalesLine AND o.ID <> d.ID), 0),
           st.Display, s.PriceExVAT, d.PalletType, d.TrayType
    FROM tblDESPATCH_DETAIL d
    JOIN tblPRODUCT pr ON pr.ID = d.Product
    JOIN tblSALES_ORDER_DETAIL s ON s.ID = d.SalesLine
    JOIN tblSTATUS st ON st.ID = s.Status
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL) AND ($1 IS NULL OR d.HeaderID = $1) AND ($2 IS NULL OR d.SalesLine = $2)
    ORDER BY pr.Name
$$;

-- A new despatch line for a sales order line; returns its ID.
CREATE FUNCTION rppsp_DESPATCH_DETAIL_Detail_Insert(SalesLine uuid, HeaderID uuid, Product uuid, QuantityRequired numeric,
    DespatchedQuantity numeric, PalletType uuid DEFAULT NULL, TrayType uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_DETAIL (SalesLine, HeaderID, Product, QuantityRequired, DespatchedQuantity, PalletType, TrayType)
    VALUES ($1, $2, $3, $4, $5, $6, $7) RETURNING ID
$$;

-- A despatch line saved again; a pallet or tray type not given (None) is cleared.
CREATE FUNCTION rppsp_DESPATCH_DETAIL_Detail_Update(ID uuid, HeaderID uuid, Product uuid, QuantityRequired numeric,
    DespatchedQuantity numeric, PalletType uuid DEFAULT NULL, TrayType uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_DETAIL d SET HeaderID = $2, Product = $3, QuantityRequired = $4, DespatchedQuantity = $5,
        PalletType = $6, TrayType = $7
    WHERE d.ID = $1
    RETURNING d.ID
$$;

-- Every despatch line of one sales order line, with what each has despatched (028: taking a
-- pallet off its despatch works the sales line's status out again from them).
CREATE FUNCTION rppsp_DESPATCH_DETAIL_SALES_LINE_List_Select(SalesLine uuid)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "QuantityRequired" numeric, "DespatchedQuantity" numeric)
LANGUAGE sql AS $$
    SELECT d.ID, d.HeaderID, d.QuantityRequired, d.DespatchedQuantity FROM tblDESPATCH_DETAIL d WHERE d.SalesLine = $1
$$;

CREATE FUNCTION rppsp_DESPATCH_DETAIL_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblDESPATCH_DETAIL WHERE tblDESPATCH_DETAIL.ID = $1
$$;
