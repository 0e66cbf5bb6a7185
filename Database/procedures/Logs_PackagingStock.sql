-- DalviTra.Logs_PackagingStock, in its plainest form: a packaging batch's history, newest first,
-- with who entered each entry and the pallet it went to; and the batches used on a pallet. The
-- user key is taken, not used.
CREATE FUNCTION rppsp_LOGS_PackagingStock_List(EncryptionKey text, BatchID uuid)
RETURNS TABLE ("ID" uuid, "Date" timestamp, "Event" text, "Quantity" numeric, "Pallet" integer, "Notes" text,
               "Entered By" text)
LANGUAGE sql AS $$
    SELECT l.ID, l.EnteredDate, l.Event, l.Quantity, p.Number, l.Notes, coalesce(u.Name, '')
    FROM tblLOGS_PACKAGINGSTOCK l
    LEFT JOIN tblPALLET p ON p.ID = l.Pallet
    LEFT JOIN tblUSERS u ON u.ID = l.EnteredBy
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
