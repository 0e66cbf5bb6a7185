-- DalviTra.PreDespatch_Header, in its plainest form: one pre-despatch by ID.
CREATE FUNCTION rppsp_PreDespatch_Header_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "LastModified" timestamp, "LastModifiedBy" uuid, "Customer" uuid,
               "SalesOrder" uuid, "Despatch" uuid)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, h.LastModified, h.LastModifiedBy, h.Customer, h.SalesOrder, h.Despatch
    FROM tblPREDESPATCH_HEADER h WHERE h.ID = $1
$$;

-- The pre-despatches of a sales order or a despatch (all when neither is given), with the despatch,
-- customer and required date they pick for.
CREATE FUNCTION rppsp_PreDespatch_Header_List(SalesOrder uuid DEFAULT NULL, Despatch uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Despatch" integer, "Customer" text, "Depot" text,
               "Required Date" timestamp, "Sales Order" integer, "Status" text)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, d.Number, c.Name, dp.Name, d.RequiredDate, o.Number, s.Display
    FROM tblPREDESPATCH_HEADER h
    JOIN tblDESPATCH_HEADER d ON d.ID = h.Despatch
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblSALES_ORDER_HEADER o ON o.ID = h.SalesOrder
    JOIN tblSTATUS s ON s.ID = d.Status
    LEFT JOIN tblCUSTOMER_DEPOT dp ON dp.ID = d.Depot
    WHERE ($1 IS NULL OR h.SalesOrder = $1) AND ($2 IS NULL OR h.Despatch = $2)
    ORDER BY h.Number DESC
$$;

-- A new pre-despatch of a despatch; returns its ID.
CREATE FUNCTION rppsp_PreDespatch_Header_Insert(LastModifiedBy uuid, Customer uuid, SalesOrder uuid, Despatch uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPREDESPATCH_HEADER (LastModifiedBy, Customer, SalesOrder, Despatch) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_PreDespatch_Header_Update(ID uuid, LastModifiedBy uuid, Customer uuid, SalesOrder uuid, Despatch uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPREDESPATCH_HEADER h SET LastModifiedBy = $2, Customer = $3, SalesOrder = $4, Despatch = $5, LastModified = now()
    WHERE h.ID = $1 RETURNING h.ID
$$;

CREATE FUNCTION rppsp_PreDespatch_Header_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPREDESPATCH_HEADER h WHERE h.ID = $1
$$;
