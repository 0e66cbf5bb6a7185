-- DalviTra.Despatch_Pallet, in its plainest form: a pallet on a despatch, by its ID or by the
-- pallet (the data layer sends both, the one it doesn't know as the empty Guid).
CREATE FUNCTION rppsp_DESPATCH_PALLET_Detail_Select(ID uuid, Pallet uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Position" integer, "LineID" uuid, "AllocatedBy" uuid,
               "AllocatedTime" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Pallet, p.Position, p.LineID, p.AllocatedBy, p.AllocatedTime
    FROM tblDESPATCH_PALLET p WHERE p.ID = $1 OR p.Pallet = $2 ORDER BY p.AllocatedTime
$$;

-- The pallets on a despatch line and/or the despatch lines of a pallet (016 counts those of a line);
-- Pallet1 is the pallet number as the pallets window heads it.
CREATE FUNCTION rppsp_DESPATCH_PALLET_List_Select(LineID uuid DEFAULT NULL, Pallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Pallet1" integer, "Number" integer, "CurrentQuantity" numeric,
               "Position" integer, "LineID" uuid, "AllocatedBy" uuid, "AllocatedTime" timestamp)
LANGUAGE sql AS $$
    SELECT dp.ID, dp.Pallet, p.Number, p.Number, p.CurrentQuantity, dp.Position, dp.LineID, dp.AllocatedBy, dp.AllocatedTime
    FROM tblDESPATCH_PALLET dp JOIN tblPALLET p ON p.ID = dp.Pallet
    WHERE ($1 IS NULL OR dp.LineID = $1) AND ($2 IS NULL OR dp.Pallet = $2)
    ORDER BY dp.Position, dp.AllocatedTime
$$;

-- A pallet put on a despatch line: the line's despatched quantity becomes the sum of its pallets'
-- current quantities. Returns the new ID.
CREATE FUNCTION rppsp_DESPATCH_PALLET_Detail_Insert(Line uuid, Pallet uuid, AllocatedBy uuid, "position" integer DEFAULT 0)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy, Position) VALUES ($1, $2, $3, $4);
    UPDATE tblDESPATCH_DETAIL d SET DespatchedQuantity = coalesce((SELECT sum(p.CurrentQuantity)
        FROM tblDESPATCH_PALLET dp JOIN tblPALLET p ON p.ID = dp.Pallet WHERE dp.LineID = d.ID), 0)
    WHERE d.ID = $1;
    SELECT dp.ID FROM tblDESPATCH_PALLET dp WHERE dp.LineID = $1 AND dp.Pallet = $2 ORDER BY dp.AllocatedTime DESC LIMIT 1
$$;

-- A despatch pallet's position on the load; returns its ID.
CREATE FUNCTION rppsp_DESPATCH_PALLET_Detail_Update(ID uuid, "position" integer)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_PALLET dp SET Position = $2 WHERE dp.ID = $1 RETURNING dp.ID
$$;

-- A pallet taken off its despatch line; the line's despatched quantity is summed again.
CREATE FUNCTION rppsp_DESPATCH_PALLET_Detail_Delete(DespatchPallet uuid)
RETURNS void LANGUAGE sql AS $$
    WITH gone AS (DELETE FROM tblDESPATCH_PALLET dp WHERE dp.ID = $1 RETURNING dp.LineID)
    UPDATE tblDESPATCH_DETAIL d SET DespatchedQuantity = coalesce((SELECT sum(p.CurrentQuantity)
        FROM tblDESPATCH_PALLET dp JOIN tblPALLET p ON p.ID = dp.Pallet WHERE dp.LineID = d.ID AND dp.ID <> $1), 0)
    WHERE d.ID IN (SELECT LineID FROM gone)
$$;

-- How many pallets a despatch line carries.
CREATE FUNCTION rppsp_DESPATCH_PALLET_Count_Select(LineID uuid)
RETURNS TABLE ("NumberOfPalletsDespatched" integer)
LANGUAGE sql AS $$
    SELECT count(*)::integer FROM tblDESPATCH_PALLET dp WHERE dp.LineID = $1
$$;
