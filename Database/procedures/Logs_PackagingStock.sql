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
