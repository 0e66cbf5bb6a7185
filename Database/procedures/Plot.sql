-- A plot's supplier is its own or, where none was given, its field's.
-- Enabled true lists enabled plots only; false or left out lists them all. Field and Supplier
-- narrow the list when given.
CREATE FUNCTION rppsp_PLOT_List_Select(FieldID uuid DEFAULT NULL, Enabled boolean DEFAULT NULL, Supplier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Product Group" text, "Variety" text, "Acreage" numeric,
               "Start Date" date, "End Date" date, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT p.ID, p.Code, p.Name, g.Name, v.Name, p.Acreage, p.StartDate, p.EndDate, p.Enabled
    FROM tblPLOT p
    LEFT JOIN tblFIELD f ON f.ID = p.FieldID
    LEFT JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblVARIETY v ON v.ID = p.Variety
    WHERE ($1 IS NULL OR p.FieldID = $1) AND (p.Enabled OR NOT coalesce($2, false))
      AND ($3 IS NULL OR coalesce(p.Supplier, f.Supplier) = $3)
    ORDER BY p.Code, p.Name
$$;

CREATE FUNCTION rppsp_PLOT_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Enabled" boolean, "ProductGroupID" uuid, "StartDate" date,
               "EndDate" date, "Acreage" numeric, "Supplier" uuid, "FieldID" uuid, "Variety" uuid)
LANGUAGE sql AS $$
    SELECT p.ID, p.Code, p.Name, p.Enabled, p.ProductGroup, p.StartDate, p.EndDate, p.Acreage,
           coalesce(p.Supplier, f.Supplier), p.FieldID, p.Variety
    FROM tblPLOT p LEFT JOIN tblFIELD f ON f.ID = p.FieldID
    WHERE p.ID = $1
$$;

CREATE FUNCTION rppsp_PLOT_Detail_Insert(Code text, Name text, Enabled boolean, ProductGroupID uuid, LastModifiedBy uuid,
        StartDate date, EndDate date, Acreage numeric, FieldID uuid DEFAULT NULL, Variety uuid DEFAULT NULL,
        Supplier uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPLOT (Code, Name, Enabled, ProductGroup, LastModifiedBy, StartDate, EndDate, Acreage, FieldID, Variety, Supplier)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11) RETURNING ID
$$;

CREATE FUNCTION rppsp_PLOT_Detail_Update(ID uuid, Code text, Name text, Enabled boolean, ProductGroupID uuid,
        LastModifiedBy uuid, StartDate date, EndDate date, Acreage numeric, FieldID uuid DEFAULT NULL,
        Variety uuid DEFAULT NULL, Supplier uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPLOT SET Code = $2, Name = $3, Enabled = $4, ProductGroup = $5, LastModifiedBy = $6, StartDate = $7,
        EndDate = $8, Acreage = $9, FieldID = $10, Variety = $11, Supplier = $12, LastModified = now()
    WHERE tblPLOT.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_PLOT_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPLOT WHERE tblPLOT.ID = $1
$$;

-- The plots of a field (all fields without one) growing between two dates (068: a consignment line's
-- plots on its expected date). OwnSupplier is taken, not used: the field names the plots.
CREATE FUNCTION rppsp_PLOT_Field_List_Select(Enabled boolean, StartDate timestamp, EndDate timestamp,
    FieldID uuid DEFAULT NULL, OwnSupplier boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Product Group" text, "Variety" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.Code, p.Name, g.Name, v.Name
    FROM tblPLOT p
    LEFT JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblVARIETY v ON v.ID = p.Variety
    WHERE ($4 IS NULL OR p.FieldID = $4) AND (p.Enabled OR NOT coalesce($1, false))
      AND (p.StartDate IS NULL OR p.StartDate <= $3::date) AND (p.EndDate IS NULL OR p.EndDate >= $2::date)
    ORDER BY p.Code, p.Name
$$;
