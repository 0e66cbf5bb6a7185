-- DalviTra.Shelf_Life_Day_Image: one photo per day of a shelf life check.
CREATE FUNCTION rppsp_SHELF_LIFE_DAY_IMAGE_Select(Header uuid DEFAULT NULL, Day integer DEFAULT NULL,
    ID uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Day" integer, "BinaryData" bytea)
LANGUAGE sql AS $$
    SELECT i.ID, i.Header, i.Day, i.BinaryData FROM tblSHELF_LIFE_DAY_IMAGE i
    WHERE ($3 IS NOT NULL AND i.ID = $3) OR ($3 IS NULL AND i.Header = $1 AND i.Day = $2)
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_DAY_IMAGE_Insert(Header uuid, Day integer, "binary" bytea DEFAULT NULL)
RETURNS uuid
LANGUAGE sql AS $$
    INSERT INTO tblSHELF_LIFE_DAY_IMAGE (Header, Day, BinaryData) VALUES ($1, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_DAY_IMAGE_Update(ID uuid, "binary" bytea DEFAULT NULL)
RETURNS uuid
LANGUAGE sql AS $$
    UPDATE tblSHELF_LIFE_DAY_IMAGE SET BinaryData = $2 WHERE ID = $1 RETURNING ID
$$;
