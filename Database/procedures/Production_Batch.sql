-- DalviTra.Production_Batch: the batches added between two dates (either bound may be left open).
CREATE FUNCTION rppsp_PRODUCTION_BATCH_List_Select(DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Added Date" timestamp, "Production Line" text)
LANGUAGE sql AS $$
    SELECT b.ID, b.Number, b.AddedDate, l.Name
    FROM tblPRODUCTION_BATCH b LEFT JOIN tblPRODUCTION_LINE l ON l.ID = b.ProductionLine
    WHERE ($1 IS NULL OR b.AddedDate >= $1) AND ($2 IS NULL OR b.AddedDate <= $2)
    ORDER BY b.Number
$$;

-- A new batch (072's batch run) on a line (none when the line is left empty); returns its number
-- and ID.
CREATE FUNCTION rppsp_PRODUCTION_BATCH_Detail_Insert(AddedBy uuid, ProductionLine uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_BATCH (AddedBy, ProductionLine)
    VALUES ($1, nullif($2, '00000000-0000-0000-0000-000000000000')) RETURNING ID, Number
$$;
