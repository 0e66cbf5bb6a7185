-- DalviTra.Haulier_Manifest, in its plainest form: the manifests despatched (or not) between two
-- dates, of a customer, depot or haulier when given (through the sales orders that name them), and
-- always the one named by AllWaysInclude.
CREATE FUNCTION rppsp_HAULIER_MANIFESTS_List_Select(Despatched boolean DEFAULT NULL, AllWaysInclude uuid DEFAULT NULL,
    DespatchDateFrom timestamp DEFAULT NULL, DespatchDateTo timestamp DEFAULT NULL, Customer uuid DEFAULT NULL,
    Depot uuid DEFAULT NULL, Haulier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Manifest Number" integer, "Haulier" text, "Despatch Date" timestamp, "Vehicle Reg" text,
               "Trailer" text, "Despatched" boolean, "Comments" text)
LANGUAGE sql AS $$
    SELECT m.ID, m.ManifestNumber, s.Name, m.DespatchDate, m.VehicleReg, m.Trailer, m.Despatched, m.Comments
    FROM tblHAULIER_MANIFEST m JOIN tblSUPPLIER s ON s.ID = m.Supplier
    WHERE m.ID = $2
       OR (($1 IS NULL OR m.Despatched = $1) AND ($3 IS NULL OR m.DespatchDate >= $3)
           AND ($4 IS NULL OR m.DespatchDate <= $4) AND ($7 IS NULL OR m.Supplier = $7)
           AND ($5 IS NULL AND $6 IS NULL OR EXISTS (SELECT 1 FROM tblSALES_ORDER_HEADER o WHERE o.Manifest = m.ID
                   AND ($5 IS NULL OR o.Customer = $5) AND ($6 IS NULL OR o.Depot = $6))))
    ORDER BY m.ManifestNumber
$$;
