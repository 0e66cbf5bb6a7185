-- DalviTra.Pallet_Source, in its plainest form: the sources of one pallet.
CREATE FUNCTION rppsp_PALLET_SOURCE_DATA_List(Pallet uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "RawPallet" uuid, "Supplier" uuid, "Percentage" numeric,
               "ProductionBatch" uuid)
LANGUAGE sql AS $$
    SELECT s.ID, s.Pallet, s.RawPallet, s.Supplier, s.Percentage, s.ProductionBatch
    FROM tblPALLET_SOURCE_DATA s WHERE s.Pallet = $1
$$;

-- One source link by its ID, or the (last) one of a finished pallet (043: a production pallet's
-- label looks up where its produce came from).
CREATE FUNCTION rppsp_PALLET_SOURCE_DATA_Select(FinishedPallet uuid DEFAULT NULL, ID uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "RawPallet" uuid, "Supplier" uuid, "Percentage" numeric,
               "ProductionBatch" uuid)
LANGUAGE sql AS $$
    SELECT s.ID, s.Pallet, s.RawPallet, s.Supplier, s.Percentage, s.ProductionBatch
    FROM tblPALLET_SOURCE_DATA s WHERE s.ID = $2 OR ($2 IS NULL AND s.Pallet = $1)
$$;

-- A new source link of a pallet (028: a booked-in pallet is its own raw pallet, 100%, from its
-- consignment's supplier); returns its ID.
CREATE FUNCTION rppsp_PALLET_SOURCE_DATA_Insert(Pallet uuid, RawPallet uuid, Supplier uuid, Percentage numeric,
    ProductionBatch uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblPALLET_SOURCE_DATA (Pallet, RawPallet, Supplier, Percentage, ProductionBatch)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

-- A source link's share changed (072's batch run, for a pallet extended onto another); returns
-- its ID.
CREATE FUNCTION rppsp_PALLET_SOURCE_DATA_Update(ID uuid, Percentage numeric)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    UPDATE tblPALLET_SOURCE_DATA s SET Percentage = $2 WHERE s.ID = $1 RETURNING s.ID
$$;
