-- DalviTra.PreDespatch_Header, in its plainest form: one pre-despatch by ID.
CREATE FUNCTION rppsp_PreDespatch_Header_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "LastModified" timestamp, "LastModifiedBy" uuid, "Customer" uuid,
               "SalesOrder" uuid, "Despatch" uuid)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, h.LastModified, h.LastModifiedBy, h.Customer, h.SalesOrder, h.Despatch
    FROM tblPREDESPATCH_HEADER h WHERE h.ID = $1
$$;
