CREATE FUNCTION rppsp_VARIETY_List_Select(Enabled boolean, ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Product Group" text, "External Code" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT v.ID, v.Code, v.Name, g.Name, v.ExternalCode, v.Enabled
    FROM tblVARIETY v JOIN tblPRODUCT_GROUP g ON g.ID = v.ProductGroup
    WHERE (v.Enabled OR NOT $1) AND ($2 IS NULL OR v.ProductGroup = $2)
    ORDER BY v.Name
$$;

CREATE FUNCTION rppsp_VARIETY_Details_Select(ID uuid DEFAULT NULL, ExternalCode text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Enabled" boolean, "ProductGroup" uuid, "ExternalCode" text)
LANGUAGE sql AS $$
    SELECT v.ID, v.Code, v.Name, v.Enabled, v.ProductGroup, v.ExternalCode
    FROM tblVARIETY v WHERE v.ID = $1 OR ($1 IS NULL AND v.ExternalCode = $2)
$$;

CREATE FUNCTION rppsp_VARIETY_Detail_Insert(Code text, Name text, Enabled boolean, ProductGroup uuid, LastModifiedBy uuid, ExternalCode text)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblVARIETY (Code, Name, Enabled, ProductGroup, LastModifiedBy, ExternalCode)
    VALUES ($1, $2, $3, $4, $5, coalesce($6, '')) RETURNING ID
$$;

CREATE FUNCTION rppsp_VARIETY_Detail_Update(ID uuid, Code text, Name text, Enabled boolean, ProductGroup uuid, LastModifiedBy uuid, ExternalCode text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblVARIETY SET Code = $2, Name = $3, Enabled = $4, ProductGroup = $5, LastModifiedBy = $6,
        ExternalCode = coalesce($7, ''), LastModified = now()
    WHERE tblVARIETY.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_VARIETY_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblVARIETY WHERE tblVARIETY.ID = $1
$$;
