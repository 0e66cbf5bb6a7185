-- DalviTra.Despatch_Pallet, in its plainest form: a pallet on a despatch, by its ID or by the
-- pallet (the data layer sends both, the one it doesn't know as the empty Guid).
CREATE FUNCTION rppsp_DESPATCH_PALLET_Detail_Select(ID uuid, Pallet uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Position" integer, "LineID" uuid, "AllocatedBy" uuid,
               "AllocatedTime" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Pallet, p.Position, p.LineID, p.AllocatedBy, p.AllocatedTime
    FROM tblDESPATCH_PALLET p WHERE p.ID = $1 OR p.Pallet = $2 ORDER BY p.AllocatedTime
$$;
