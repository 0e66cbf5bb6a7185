-- DalviTra.Rack: the racks of a cold store (041_ColdStoreMaintenance).

CREATE FUNCTION rppsp_RACK_List_Select(ColdStore uuid)
RETURNS TABLE ("ID" uuid, "Rack Number" integer, "Rack Name" text, "Sort Order" integer)
LANGUAGE sql AS $$
    SELECT r.ID, r.RackNumber, r.RackName, r.SortOrder FROM tblRACK r WHERE r.ColdStore = $1
    ORDER BY r.SortOrder, r.RackNumber
$$;

CREATE FUNCTION rppsp_RACK_Details_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "RackName" text, "RackNumber" integer, "ColdStore" uuid, "LastModifiedBy" uuid, "SortOrder" integer)
LANGUAGE sql AS $$
    SELECT r.ID, r.RackName, r.RackNumber, r.ColdStore,
           coalesce(r.LastModifiedBy, '00000000-0000-0000-0000-000000000000'), r.SortOrder
    FROM tblRACK r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_RACK_Detail_Insert(ColdStore uuid, RackNumber integer, RackName text, LastModifiedBy uuid, SortOrder integer)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblRACK (ColdStore, RackNumber, RackName, LastModifiedBy, SortOrder) VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

-- The cold store is not passed: a rack stays in the store it was made in.
CREATE FUNCTION rppsp_RACK_Detail_Update(ID uuid, RackNumber integer, RackName text, LastModifiedBy uuid, SortOrder integer)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblRACK SET RackNumber = $2, RackName = $3, LastModifiedBy = $4, SortOrder = $5, LastModified = now()
    WHERE tblRACK.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_RACK_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblRACK WHERE tblRACK.ID = $1
$$;
