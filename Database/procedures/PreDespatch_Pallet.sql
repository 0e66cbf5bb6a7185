-- DalviTra.PreDespatch_Pallet, in its plainest form: a pallet put aside on a pre-despatch line,
-- found by its ID or by the pallet, and a new one (a pallet already put aside is refused).
CREATE FUNCTION rppsp_PreDespatch_Pallet_Select(ID uuid DEFAULT NULL, Pallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "LineID" uuid, "Pallet" uuid, "Quantity" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.LineID, p.Pallet, p.Quantity FROM tblPREDESPATCH_PALLET p
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL) AND ($1 IS NULL OR p.ID = $1) AND ($2 IS NULL OR p.Pallet = $2)
$$;

CREATE FUNCTION rppsp_PreDespatch_Pallet_Insert(LineID uuid, Pallet uuid, Quantity numeric)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPREDESPATCH_PALLET (LineID, Pallet, Quantity) VALUES ($1, $2, $3) RETURNING ID
$$;

-- The pallets put aside on a pre-despatch line (036's positive release of the line lists them).
CREATE FUNCTION rppsp_PreDespatch_Pallet_List(LineID uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Number" integer, "Quantity" numeric)
LANGUAGE sql AS $$
    SELECT pp.ID, pp.Pallet, p.Number, pp.Quantity
    FROM tblPREDESPATCH_PALLET pp JOIN tblPALLET p ON p.ID = pp.Pallet
    WHERE pp.LineID = $1 ORDER BY p.Number
$$;

CREATE FUNCTION rppsp_PreDespatch_Pallet_Update(ID uuid, LineID uuid, Pallet uuid, Quantity numeric)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPREDESPATCH_PALLET p SET LineID = $2, Pallet = $3, Quantity = $4 WHERE p.ID = $1 RETURNING p.ID
$$;

-- A picked pallet taken off its pre-despatch line.
CREATE FUNCTION rppsp_PreDespatch_Pallet_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPREDESPATCH_PALLET p WHERE p.ID = $1
$$;
