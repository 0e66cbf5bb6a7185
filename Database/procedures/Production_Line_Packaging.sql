-- DalviTra.Production_Line_Packaging, in its plainest form: the lines a packaging batch is on (058),
-- or the packaging on a line, of one product when it is given (072).
CREATE FUNCTION rppsp_PRODUCTION_LINE_PACKAGING_List(PackagingBatch uuid DEFAULT NULL, Line uuid DEFAULT NULL,
    Product uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "LineID" uuid, "Line Number" integer, "Line" text, "PackagingBatch" uuid,
               "Batch Number" bigint, "Packaging" text, "Added" timestamp)
LANGUAGE sql AS $$
    SELECT a.ID, l.ID, l.Number, l.Name, s.ID, s.Number, p.Name, a.Added
    FROM tblPRODUCTION_LINE_PACKAGING a
    JOIN tblPRODUCTION_LINE l ON l.ID = a.Line
    JOIN tblPACKAGING_STOCK s ON s.ID = a.PackagingBatch
    JOIN tblPRODUCT p ON p.ID = s.Product
    WHERE ($1 IS NULL OR a.PackagingBatch = $1) AND ($2 IS NULL OR a.Line = $2) AND ($3 IS NULL OR s.Product = $3)
    ORDER BY l.Number, a.Added
$$;

CREATE FUNCTION rppsp_PRODUCTION_LINE_PACKAGING_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Line" uuid, "PackagingBatch" uuid, "Added" timestamp)
LANGUAGE sql AS $$
    SELECT a.ID, a.Line, a.PackagingBatch, a.Added FROM tblPRODUCTION_LINE_PACKAGING a WHERE a.ID = $1
$$;

-- A batch put on a line; a batch already on that line is refused ("already exists").
CREATE FUNCTION rppsp_PRODUCTION_LINE_PACKAGING_Insert(PackagingStockID uuid, Line uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_LINE_PACKAGING (PackagingBatch, Line) VALUES ($1, $2) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_LINE_PACKAGING_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCTION_LINE_PACKAGING WHERE tblPRODUCTION_LINE_PACKAGING.ID = $1
$$;
