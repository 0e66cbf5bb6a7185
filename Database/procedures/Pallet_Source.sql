-- DalviTra.Pallet_Source, in its plainest form: the sources of one pallet.
CREATE FUNCTION rppsp_PALLET_SOURCE_DATA_List(Pallet uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "RawPallet" uuid, "Supplier" uuid, "Percentage" numeric,
               "ProductionBatch" uuid)
LANGUAGE sql AS $$
    SELECT s.ID, s.Pallet, s.RawPallet, s.Supplier, s.Percentage, s.ProductionBatch
    FROM tblPALLET_SOURCE_DATA s WHERE s.Pallet = $1
$$;
