-- DalviTra.Coldstore: the cold stores (041_ColdStoreMaintenance, and the lists of other parts).

-- The enabled cold stores (all when Enabled is false), of one site when given.
CREATE FUNCTION rppsp_ColdStore_Header_List_Select(Enabled boolean, Site uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Enabled" boolean, "Organic" boolean, "Site" text, "Remote Sensor" text)
LANGUAGE sql AS $$
    SELECT c.ID, c.Code, c.Name, c.Enabled, c.Organic, s.Name, r.DeviceName FROM tblCOLDSTORE_HEADER c
    LEFT JOIN tblSITE s ON s.ID = c.Site
    LEFT JOIN tblREMOTE_SENSOR r ON r.ID = c.Sensor
    WHERE (c.Enabled OR NOT $1) AND ($2 IS NULL OR c.Site = $2)
    ORDER BY c.Name
$$;

-- One cold store by its ID, or by its code when no ID is given (a new store passes neither). A store
-- with no site reads as the empty Guid, which the data layer takes for "no site".
CREATE FUNCTION rppsp_ColdStore_Header_Detail_Select(ID uuid DEFAULT NULL, Code text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Organic" boolean, "Enabled" boolean, "Site" uuid, "Sensor" uuid)
LANGUAGE sql AS $$
    SELECT c.ID, c.Code, c.Name, c.Organic, c.Enabled, coalesce(c.Site, '00000000-0000-0000-0000-000000000000'), c.Sensor
    FROM tblCOLDSTORE_HEADER c
    WHERE c.ID = $1 OR ($1 IS NULL AND c.Code = $2)
$$;

-- Sensor is passed only when the store has one; the empty Guid as Site is no site.
CREATE FUNCTION rppsp_COLDSTORE_HEADER_Detail_Insert(Code text, Name text, Enabled boolean, Organic boolean, Site uuid,
                                                     LastModifiedBy uuid, Sensor uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCOLDSTORE_HEADER (Code, Name, Enabled, Organic, Site, LastModifiedBy, Sensor)
    VALUES ($1, $2, $3, $4, NULLIF($5, '00000000-0000-0000-0000-000000000000'), $6, $7) RETURNING ID
$$;

-- Left out, Sensor clears the store's sensor (the "NONE" choice).
CREATE FUNCTION rppsp_COLDSTORE_HEADER_Detail_Update(ID uuid, Code text, Name text, Enabled boolean, Organic boolean, Site uuid,
                                                     LastModifiedBy uuid, Sensor uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblCOLDSTORE_HEADER SET Code = $2, Name = $3, Enabled = $4, Organic = $5,
        Site = NULLIF($6, '00000000-0000-0000-0000-000000000000'), LastModifiedBy = $7, Sensor = $8, LastModified = now()
    WHERE tblCOLDSTORE_HEADER.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_COLD_STORE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCOLDSTORE_HEADER WHERE tblCOLDSTORE_HEADER.ID = $1
$$;
