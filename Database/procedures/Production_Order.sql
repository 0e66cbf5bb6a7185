-- DalviTra.Production_Order, in its plainest form: one order by ID, sales line or number, and the
-- orders required between two dates in the given statuses (a list of status IDs, each followed by
-- a comma; all statuses without one). The customer key is taken, not used.
CREATE FUNCTION rppsp_PRODUCTION_ORDER_Detail_Select(ID uuid DEFAULT NULL, SalesDetail uuid DEFAULT NULL,
    Number integer DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" uuid, "Status" uuid, "RequiredQty" numeric,
               "ProducedQty" numeric, "RemainingQty" numeric, "RequiredDate" timestamp, "CreatedBy" uuid,
               "CreatedDate" timestamp, "ModifiedBy" uuid, "ModifiedDate" timestamp, "BatchPending" boolean,
               "LastBatchDate" timestamp, "ProductionLine" uuid, "Customer" uuid, "SalesOrderDetail" uuid,
               "Started" timestamp, "Finished" timestamp, "Variety" uuid, "TrayType" uuid, "PalletType" uuid,
               "DepotDate" timestamp, "MinimumDepotDate" timestamp, "MaximumDepotDate" timestamp)
LANGUAGE sql AS $$
    SELECT o.ID, o.Number, o.Product, o.Status, o.RequiredQty, o.ProducedQty, greatest(o.RequiredQty - o.ProducedQty, 0),
           o.RequiredDate, o.CreatedBy, o.CreatedDate, o.ModifiedBy, o.ModifiedDate, o.BatchPending, o.LastBatchDate,
           o.ProductionLine, o.Customer, o.SalesOrderDetail, o.Started, o.Finished, o.Variety, o.TrayType, o.PalletType,
           o.DepotDate, o.MinimumDepotDate, o.MaximumDepotDate
    FROM tblPRODUCTION_ORDER o
    WHERE o.ID = $1 OR ($1 IS NULL AND (o.SalesOrderDetail = $2 OR ($2 IS NULL AND o.Number = $3)))
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_List_Select(CustomerEncryptionKey text, DateFrom timestamp, DateTo timestamp,
    Status text DEFAULT NULL, ProductionLine text DEFAULT NULL, SalesOrderDetail uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" text, "Required Qty" numeric, "Produced Qty" numeric,
               "Required Date" timestamp, "Status" text, "Status Code" text)
LANGUAGE sql AS $$
    SELECT o.ID, o.Number, pr.Name, o.RequiredQty, o.ProducedQty, o.RequiredDate, s.Display, s.Code
    FROM tblPRODUCTION_ORDER o
    JOIN tblPRODUCT pr ON pr.ID = o.Product
    JOIN tblSTATUS s ON s.ID = o.Status
    WHERE o.RequiredDate BETWEEN $2 AND $3
      AND ($4 IS NULL OR o.Status::text = ANY (string_to_array(lower($4), ',')))
      AND ($5 IS NULL OR o.ProductionLine::text = ANY (string_to_array(lower($5), ',')))
      AND ($6 IS NULL OR o.SalesOrderDetail = $6)
    ORDER BY o.Number
$$;
