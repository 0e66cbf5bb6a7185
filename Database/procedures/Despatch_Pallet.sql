-- DalviTra.Despatch_Pallet, in its plainest form: a pallet on a despatch, by its ID or by the
-- pallet (the data layer sends both, the one it doesn't know as the empty Guid).
CREATE FUNCTION rppsp_DESPATCH_PALLET_Detail_Select(ID uuid, Pallet uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Position" integer, "LineID" uuid, "AllocatedBy" uuid,
               "AllocatedTime" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Pallet, p.Position, p.LineID, p.AllocatedBy, p.AllocatedTime
    FROM tblDESPATCH_PALLET p WHERE p.ID = $1 OR p.Pallet = $2 ORDER BY p.AllocatedTime
$$;

-- The pallets on a despatch line and/or the despatch lines of a pallet (016 counts those of a line).
CREATE FUNCTION rppsp_DESPATCH_PALLET_List_Select(LineID uuid DEFAULT NULL, Pallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Pallet Number" integer, "Position" integer, "LineID" uuid,
               "AllocatedBy" uuid, "AllocatedTime" timestamp)
LANGUAGE sql AS $$
    SELECT dp.ID, dp.Pallet, p.Number, dp.Position, dp.LineID, dp.AllocatedBy, dp.AllocatedTime
    FROM tblDESPATCH_PALLET dp JOIN tblPALLET p ON p.ID = dp.Pallet
    WHERE ($1 IS NULL OR dp.LineID = $1) AND ($2 IS NULL OR dp.Pallet = $2)
    ORDER BY dp.Position, dp.AllocatedTime
$$;
