CREATE FUNCTION rppsp_SITE_List_Select()
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Mass Stock Last Complete" timestamp)
LANGUAGE sql AS $$
    SELECT ID, Code, Name, MassStockLastComplete FROM tblSITE ORDER BY Name
$$;

CREATE FUNCTION rppsp_SITE_Details_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "LastModifiedBy" uuid, "MassStockLastComplete" timestamp)
LANGUAGE sql AS $$
    SELECT s.ID, s.Code, s.Name, s.LastModifiedBy, s.MassStockLastComplete FROM tblSITE s WHERE s.ID = $1
$$;

CREATE FUNCTION rppsp_SITE_Detail_Insert(Code text, Name text, LastModifiedBy uuid, MassStockLastComplete timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblSITE (Code, Name, LastModifiedBy, MassStockLastComplete) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

-- MassStockLastComplete is passed only when set; left out, the site keeps the date it has.
CREATE FUNCTION rppsp_SITE_Detail_Update(ID uuid, Code text, Name text, LastModifiedBy uuid, MassStockLastComplete timestamp DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblSITE SET Code = $2, Name = $3, LastModifiedBy = $4,
        MassStockLastComplete = coalesce($5, tblSITE.MassStockLastComplete), LastModified = now()
    WHERE tblSITE.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_SITE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblSITE WHERE tblSITE.ID = $1
$$;
