-- DalviTra.Production_Raw_Material_Allocation, in its plainest form: the raw pallets used on
-- production orders and the pallets made from them, narrowed by usage, raw pallet, produced pallet,
-- batch and order when given. Weights are the quantities at each pallet's average tray weight; the
-- consignment is the raw pallet's.
CREATE FUNCTION rppsp_PRODUCTION_Raw_Material_Usage_List_Select(ID uuid DEFAULT NULL, RawPallet uuid DEFAULT NULL,
    FinishedPallet uuid DEFAULT NULL, Batch uuid DEFAULT NULL, ProductionOrder uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Production Order" integer, "RAW PALLET" integer, "RAW Pallet ID" uuid, "RAW Product" text,
               "RAW Amount" numeric, "RAW Weight" numeric, "CONSIGNMENT NO" integer, "PRODUCED PALLET" integer,
               "Produced Pallet ID" uuid, "Finished Product" text, "Produced Qty" numeric, "Finished Weight" numeric)
LANGUAGE sql AS $$
    SELECT u.ID, o.Number, r.Number, r.ID, rp.Name, u.Amount, u.Amount * r.AvgTrayWeight, c.ConsNo, f.Number, f.ID,
           fp.Name, u.ProducedQty, coalesce(u.ProducedQty * f.AvgTrayWeight, 0)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPRODUCTION_ORDER o ON o.ID = u."Order"
    JOIN tblPALLET r ON r.ID = u.RawPallet
    JOIN tblPRODUCT rp ON rp.ID = r.Product
    LEFT JOIN tblCONSIGNMENT_HEADER c ON c.ID = r.ConsignmentHeader
    LEFT JOIN tblPALLET f ON f.ID = u.ProducedPallet
    LEFT JOIN tblPRODUCT fp ON fp.ID = f.Product
    WHERE ($1 IS NULL OR u.ID = $1) AND ($2 IS NULL OR u.RawPallet = $2) AND ($3 IS NULL OR u.ProducedPallet = $3)
      AND ($4 IS NULL OR u.Batch = $4) AND ($5 IS NULL OR u."Order" = $5)
    ORDER BY u.AddedDate
$$;

-- A raw pallet's share in a packed pallet, written by the batch run (072); returns its ID.
CREATE FUNCTION rppsp_PRODUCTION_Raw_Material_Usage_Insert("order" uuid, RawPallet uuid, ProducedPallet uuid,
    BOMUnits numeric, Wasteage numeric, ProducedQty numeric, Batch uuid, Checkweigher_Units numeric,
    Checkweigher_Wastage numeric, Amount numeric, AddedBy uuid)
RETURNS uuid
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_RAW_MATERIAL_USAGE ("Order", RawPallet, ProducedPallet, BOMUnits, Wasteage, ProducedQty,
        Batch, Checkweigher_Units, Checkweigher_Wastage, Amount, AddedBy)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11) RETURNING ID
$$;
