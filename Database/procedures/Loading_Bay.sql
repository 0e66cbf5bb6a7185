-- DalviTra.External.Loading_Bay (032): the bays in use when Enabled, else all of them.
CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAYS_List(Enabled boolean)
RETURNS TABLE ("ID" uuid, "Bay No" integer, "Name" text, "Active" boolean)
LANGUAGE sql AS $$
    SELECT b.ID, b.BayNo, b.Name, b.Active FROM tblLOADING_BAY b
    WHERE b.Active OR NOT $1
    ORDER BY b.BayNo
$$;

CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAY_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "BayNo" integer, "Name" text, "Active" boolean, "LastModifiedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT b.ID, b.BayNo, b.Name, b.Active, b.LastModifiedBy, b.LastModified FROM tblLOADING_BAY b WHERE b.ID = $1
$$;

-- A bay number already in use is refused ("already exists").
CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAY_Detail_Insert(Name text, BayNo integer, LastModifiedBy uuid, Active boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLOADING_BAY (Name, BayNo, LastModifiedBy, Active) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAY_Detail_Update(ID uuid, Name text, BayNo integer, LastModifiedBy uuid, Active boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblLOADING_BAY SET Name = $2, BayNo = $3, LastModifiedBy = $4, Active = $5, LastModified = clock_timestamp()
    WHERE tblLOADING_BAY.ID = $1 RETURNING ID
$$;
