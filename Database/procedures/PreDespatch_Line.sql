-- DalviTra.PreDespatch_Line, in its plainest form: the pre-despatch lines of a sales order line,
-- pre-despatch or despatch line, one line by ID or despatch line (how much of it the pallets put
-- aside hold), and a deleted line.
CREATE FUNCTION rppsp_PreDespatch_Line_List(SalesLine uuid DEFAULT NULL, HeaderID uuid DEFAULT NULL,
    DespatchLine uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "SalesLine" uuid, "Product" text, "Quantity Required" numeric,
               "Quantity Allocated" numeric)
LANGUAGE sql AS $$
    SELECT l.ID, l.HeaderID, l.SalesLine, pr.Name, l.QuantityRequired,
           coalesce((SELECT sum(p.Quantity) FROM tblPREDESPATCH_PALLET p WHERE p.LineID = l.ID), 0)
    FROM tblPREDESPATCH_LINE l JOIN tblPRODUCT pr ON pr.ID = l.Product
    WHERE ($1 IS NULL OR l.SalesLine = $1) AND ($2 IS NULL OR l.HeaderID = $2) AND ($3 IS NULL OR l.DespatchLine = $3)
    ORDER BY pr.Name
$$;

CREATE FUNCTION rppsp_PreDespatch_Line_Select(ID uuid DEFAULT NULL, DespatchLine uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "Product" uuid, "QuantityAllocated" numeric, "QuantityRequired" numeric,
               "SalesLine" uuid, "DespatchLine" uuid, "PalletType" uuid, "TrayType" uuid)
LANGUAGE sql AS $$
    SELECT l.ID, l.HeaderID, l.Product,
           coalesce((SELECT sum(p.Quantity) FROM tblPREDESPATCH_PALLET p WHERE p.LineID = l.ID), 0),
           l.QuantityRequired, l.SalesLine, l.DespatchLine, l.PalletType, l.TrayType
    FROM tblPREDESPATCH_LINE l
    WHERE l.ID = $1 OR ($1 IS NULL AND l.DespatchLine = $2)
$$;

CREATE FUNCTION rppsp_PreDespatch_Line_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPREDESPATCH_LINE WHERE tblPREDESPATCH_LINE.ID = $1
$$;

-- A new pre-despatch line for a despatch line; returns its ID. The allocated quantity is the sum of
-- the line's picked pallets, so the one passed is taken, not stored.
CREATE FUNCTION rppsp_PreDespatch_Line_Insert(HeaderID uuid, Product uuid, QuantityRequired numeric,
    QuantityAllocated numeric, SalesLine uuid, PalletType uuid DEFAULT NULL, TrayType uuid DEFAULT NULL,
    DespatchLine uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPREDESPATCH_LINE (HeaderID, Product, QuantityRequired, SalesLine, PalletType, TrayType, DespatchLine)
    VALUES ($1, $2, $3, $5, $6, $7, $8) RETURNING ID
$$;

CREATE FUNCTION rppsp_PreDespatch_Line_Update(ID uuid, HeaderID uuid, Product uuid, QuantityRequired numeric,
    QuantityAllocated numeric, SalesLine uuid, PalletType uuid DEFAULT NULL, TrayType uuid DEFAULT NULL,
    DespatchLine uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPREDESPATCH_LINE l SET HeaderID = $2, Product = $3, QuantityRequired = $4, SalesLine = $6,
        PalletType = $7, TrayType = $8, DespatchLine = coalesce($9, l.DespatchLine)
    WHERE l.ID = $1 RETURNING l.ID
$$;
