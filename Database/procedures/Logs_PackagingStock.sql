-- DalviTra.Logs_PackagingStock, in its plainest form: a packaging batch's history, newest first,
-- with who entered each entry, the pallet it went to and the kind of entry (the transaction log,
-- 058, filters by it); and the batches used on a pallet. The user key is taken, not used.
CREATE FUNCTION rppsp_LOGS_PackagingStock_List(EncryptionKey text, BatchID uuid)
RETURNS TABLE ("ID" uuid, "Date" timestamp, "Event" text, "Quantity" numeric, "Pallet" integer, "Notes" text,
               "Entered By" text, "Type" text, "TransactionTypeID" uuid)
LANGUAGE sql AS $$
    SELECT l.ID, l.EnteredDate, l.Event, l.Quantity, p.Number, l.Notes, coalesce(u.Name, ''), t.Display, l.EventType
    FROM tblLOGS_PACKAGINGSTOCK l
    LEFT JOIN tblPALLET p ON p.ID = l.Pallet
    LEFT JOIN tblUSERS u ON u.ID = l.EnteredBy
    LEFT JOIN tblCONTROL_DATA t ON t.ID = l.EventType
    WHERE l.BatchID = $2
    ORDER BY l.EnteredDate DESC
$$;

CREATE FUNCTION rppsp_LOGS_PackagingStock_Find_Batches_By_Pallet(Pallet uuid)
RETURNS TABLE ("ID" uuid, "Number" bigint, "Product" text, "Created" timestamp)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, pr.Name, s.Created
    FROM tblPACKAGING_STOCK s JOIN tblPRODUCT pr ON pr.ID = s.Product
    WHERE EXISTS (SELECT 1 FROM tblLOGS_PACKAGINGSTOCK l WHERE l.BatchID = s.ID AND l.Pallet = $1)
    ORDER BY s.Number
$$;

-- One entry (the transaction log shows its reason).
CREATE FUNCTION rppsp_LOGS_PackagingStock_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "BatchID" uuid, "EnteredBy" uuid, "EnteredDate" timestamp, "EventType" uuid, "Event" text,
               "Notes" text, "Quantity" numeric, "Pallet" uuid, "TransactionValue" numeric, "ProductionOrder" uuid,
               "Reason" text)
LANGUAGE sql AS $$
    SELECT l.ID, l.BatchID, l.EnteredBy, l.EnteredDate, l.EventType, l.Event, l.Notes, l.Quantity, l.Pallet,
           l.TransactionValue, l.ProductionOrder, l.Reason
    FROM tblLOGS_PACKAGINGSTOCK l WHERE l.ID = $1
$$;

-- A new entry; its ID comes back as the scalar.
CREATE FUNCTION rppsp_LOGS_PackagingStock_Insert(BatchID uuid, Quantity numeric, Event text, Notes text, EnteredBy uuid,
    EventType uuid, Pallet uuid DEFAULT NULL, TransactionValue numeric DEFAULT NULL, ProductionOrder uuid DEFAULT NULL,
    Reason text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLOGS_PACKAGINGSTOCK (BatchID, Quantity, Event, Notes, EnteredBy, EventType, Pallet, TransactionValue,
        ProductionOrder, Reason)
    VALUES ($1, $2, coalesce($3, ''), coalesce($4, ''), $5, $6, $7, $8, $9, $10)
    RETURNING ID
$$;

-- The packaging waste reports (074_Reporting): packaging used on production orders (the USE
-- entries of the stock log, whose transaction value is the amount used, as a negative) against
-- what the orders' packaging bill of materials expects for what they produced (the bill's quantity
-- a unit produced); the waste is the difference. Each packaging batch's quantity is kept as
-- "Batch Quantity". By packaging product or production line the uses are those entered between
-- two times; by production order all of that order's.
CREATE FUNCTION rppsp_REPORTS_Packaging_Waste_Product(Product uuid, DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("Order No" integer, "Production Line" text, "Finished Product" text, "Produced" numeric,
               "Expected" numeric, "Used" numeric, "Waste" numeric, "Batch Quantity" numeric)
LANGUAGE sql AS $$
    SELECT o.Number, pl.Name, fp.Name, o.ProducedQty, coalesce(b.Quantity, 0) * o.ProducedQty, -sum(l.TransactionValue),
           -sum(l.TransactionValue) - coalesce(b.Quantity, 0) * o.ProducedQty, sum(s.Quantity)
    FROM tblLOGS_PACKAGINGSTOCK l
    JOIN tblCONTROL_DATA t ON t.ID = l.EventType AND t.Application = 'Packaging_Stock_Log_Event_Type' AND t.Value = 'USE'
    JOIN tblPACKAGING_STOCK s ON s.ID = l.BatchID
    JOIN tblPRODUCTION_ORDER o ON o.ID = l.ProductionOrder
    JOIN tblPRODUCT fp ON fp.ID = o.Product
    LEFT JOIN tblPRODUCTION_LINE pl ON pl.ID = o.ProductionLine
    LEFT JOIN tblPRODUCTION_ORDER_PACKAGING_BOM b ON b.ProductionOrder = o.ID AND b.Packaging = s.Product
    WHERE s.Product = $1 AND l.EnteredDate BETWEEN $2 AND $3
    GROUP BY o.Number, pl.Name, fp.Name, o.ProducedQty, b.Quantity
    ORDER BY o.Number
$$;

CREATE FUNCTION rppsp_REPORTS_Packaging_Waste_Production_Line(ProductionLine uuid, DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("Order No" integer, "Finished Product" text, "Packaging" text, "Produced" numeric,
               "Expected" numeric, "Used" numeric, "Waste" numeric, "Batch Quantity" numeric)
LANGUAGE sql AS $$
    SELECT o.Number, fp.Name, pp.Name, o.ProducedQty, coalesce(b.Quantity, 0) * o.ProducedQty, -sum(l.TransactionValue),
           -sum(l.TransactionValue) - coalesce(b.Quantity, 0) * o.ProducedQty, sum(s.Quantity)
    FROM tblLOGS_PACKAGINGSTOCK l
    JOIN tblCONTROL_DATA t ON t.ID = l.EventType AND t.Application = 'Packaging_Stock_Log_Event_Type' AND t.Value = 'USE'
    JOIN tblPACKAGING_STOCK s ON s.ID = l.BatchID
    JOIN tblPRODUCT pp ON pp.ID = s.Product
    JOIN tblPRODUCTION_ORDER o ON o.ID = l.ProductionOrder
    JOIN tblPRODUCT fp ON fp.ID = o.Product
    LEFT JOIN tblPRODUCTION_ORDER_PACKAGING_BOM b ON b.ProductionOrder = o.ID AND b.Packaging = s.Product
    WHERE o.ProductionLine = $1 AND l.EnteredDate BETWEEN $2 AND $3
    GROUP BY o.Number, fp.Name, pp.Name, o.ProducedQty, b.Quantity
    ORDER BY o.Number, pp.Name
$$;

CREATE FUNCTION rppsp_REPORTS_Packaging_Waste_Production_Order(ProductionOrder uuid)
RETURNS TABLE ("Packaging" text, "Produced" numeric, "Expected" numeric, "Used" numeric, "Waste" numeric,
               "Batch Quantity" numeric)
LANGUAGE sql AS $$
    SELECT pp.Name, o.ProducedQty, coalesce(b.Quantity, 0) * o.ProducedQty, -sum(l.TransactionValue),
           -sum(l.TransactionValue) - coalesce(b.Quantity, 0) * o.ProducedQty, sum(s.Quantity)
    FROM tblLOGS_PACKAGINGSTOCK l
    JOIN tblCONTROL_DATA t ON t.ID = l.EventType AND t.Application = 'Packaging_Stock_Log_Event_Type' AND t.Value = 'USE'
    JOIN tblPACKAGING_STOCK s ON s.ID = l.BatchID
    JOIN tblPRODUCT pp ON pp.ID = s.Product
    JOIN tblPRODUCTION_ORDER o ON o.ID = l.ProductionOrder
    LEFT JOIN tblPRODUCTION_ORDER_PACKAGING_BOM b ON b.ProductionOrder = o.ID AND b.Packaging = s.Product
    WHERE o.ID = $1
    GROUP BY pp.Name, o.ProducedQty, b.Quantity
    ORDER BY pp.Name
$$;
