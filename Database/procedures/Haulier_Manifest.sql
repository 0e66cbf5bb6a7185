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

-- One manifest with its loading-bay checks, rate and the driver's signature.
CREATE FUNCTION rppsp_HAULIER_MANIFEST_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "ManifestNumber" integer, "Supplier" uuid, "DespatchDate" timestamp, "VehicleReg" text,
               "Trailer" text, "LastMofifiedBy" uuid, "LastModified" timestamp, "Despatched" boolean,
               "KeysOnHook" boolean, "UnitPresent" boolean, "TrailerClean" boolean, "TimeLoaded" timestamp,
               "TrailerTemperatureSet" boolean, "TrailerTemperatureSetTo" numeric, "ProduceTemperature" numeric,
               "Comments" text, "Rate" numeric, "Signature" bytea)
LANGUAGE sql AS $$
    SELECT m.ID, m.ManifestNumber, m.Supplier, m.DespatchDate, m.VehicleReg, m.Trailer, m.LastMofifiedBy, m.LastModified,
           m.Despatched, m.KeysOnHook, m.UnitPresent, m.TrailerClean, m.TimeLoaded, m.TrailerTemperatureSet,
           m.TrailerTemperatureSetTo, m.ProduceTemperature, m.Comments, m.Rate, m.Signature
    FROM tblHAULIER_MANIFEST m WHERE m.ID = $1
$$;

-- A new manifest; returns its ID.
CREATE FUNCTION rppsp_HAULIER_MANIFEST_Detail_Insert(Supplier uuid, DespatchDate timestamp, VehicleReg text, Trailer text,
    LastModifiedBy uuid, Comments text, Rate numeric, Signature bytea DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblHAULIER_MANIFEST (Supplier, DespatchDate, VehicleReg, Trailer, LastMofifiedBy, Comments, Rate, Signature)
    VALUES ($1, $2, coalesce($3, ''), coalesce($4, ''), $5, coalesce($6, ''), $7, $8) RETURNING ID
$$;

-- A manifest saved again; a signature not given stays as stored. Returns its ID.
CREATE FUNCTION rppsp_HAULIER_MANIFEST_Detail_Update(ID uuid, Despatched boolean, Supplier uuid, DespatchDate timestamp,
    VehicleReg text, Trailer text, LastModifiedBy uuid, Comments text, Rate numeric, Signature bytea DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblHAULIER_MANIFEST m SET Despatched = $2, Supplier = $3, DespatchDate = $4, VehicleReg = coalesce($5, ''),
        Trailer = coalesce($6, ''), LastMofifiedBy = $7, Comments = coalesce($8, ''), Rate = $9,
        Signature = coalesce($10, m.Signature), LastModified = now()
    WHERE m.ID = $1
    RETURNING m.ID
$$;

-- The loading-bay checks of a manifest (and whether it is despatched); returns its ID.
CREATE FUNCTION rppsp_HAULIER_MANIFEST_Detail_AUDIT_Update(ID uuid, Despatched boolean, KeysOnHook boolean,
    UnitPresent boolean, TrailerClean boolean, TimeLoaded timestamp, TrailerTemperatureSetTo numeric,
    TrailerTemperatureSet boolean, ProduceTemperature numeric, LastModifiedBy uuid, Rate numeric)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblHAULIER_MANIFEST m SET Despatched = $2, KeysOnHook = $3, UnitPresent = $4, TrailerClean = $5,
        TimeLoaded = $6, TrailerTemperatureSetTo = $7, TrailerTemperatureSet = $8, ProduceTemperature = $9,
        LastMofifiedBy = $10, Rate = $11, LastModified = now()
    WHERE m.ID = $1
    RETURNING m.ID
$$;

CREATE FUNCTION rppsp_HAULIER_MANIFEST_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblHAULIER_MANIFEST m WHERE m.ID = $1
$$;
