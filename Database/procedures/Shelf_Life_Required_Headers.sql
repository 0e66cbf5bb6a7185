-- DalviTra.Shelf_Life_Required_Headers: which header fields of a shelf life check must be filled.
CREATE FUNCTION rppsp_SHELF_LIFE_REQUIRED_HEADER_List()
RETURNS TABLE ("ID" uuid, "Header" text, "Mandatory" boolean)
LANGUAGE sql AS $$
    SELECT h.ID, h.Header, h.Mandatory FROM tblSHELF_LIFE_REQUIRED_HEADER h ORDER BY h.Header
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_REQUIRED_HEADER_Update(ID uuid, Mandatory boolean, LastModifiedBy uuid)
RETURNS void
LANGUAGE sql AS $$
    UPDATE tblSHELF_LIFE_REQUIRED_HEADER SET Mandatory = $2, LastModifiedBy = $3, LastModified = now()
    WHERE ID = $1
$$;
