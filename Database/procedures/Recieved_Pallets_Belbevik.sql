-- External_Plugins.Recieved_Pallets_Belbevik (009): the pallets the check-weigher reported.
CREATE FUNCTION rppsp_Recieved_Pallets_Belbevik_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Command" text, "TotalWeight" numeric, "TotalCount" numeric,
               "AverageWeight" numeric, "Created" timestamp, "Order" uuid, "ProductionLine" uuid)
LANGUAGE sql AS $$
    SELECT r.ID, r.Pallet, r.Command, r.TotalWeight, r.TotalCount, r.AverageWeight, r.Created, r."Order", r.ProductionLine
    FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_Recieved_Pallets_Belbevik_Insert(Pallet uuid, Command text, TotalWeight numeric, TotalCount numeric,
    AverageWeight numeric, Created timestamp, "order" uuid DEFAULT NULL, ProductionLine uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblRECIEVED_PALLETS_BELBEVIK (Pallet, Command, TotalWeight, TotalCount, AverageWeight, Created, "Order",
        ProductionLine)
    VALUES ($1, coalesce($2, ''), $3, $4, $5, coalesce($6, now()), $7, $8) RETURNING ID
$$;

CREATE FUNCTION rppsp_Recieved_Pallets_Belbevik_Delete(ID uuid)
RETURNS void
LANGUAGE sql AS $$
    DELETE FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_Recieved_Pallets_Belbevik_List("order" uuid DEFAULT NULL, ProductionLine uuid DEFAULT NULL,
    Pallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Command" text, "TotalWeight" numeric, "TotalCount" numeric,
               "AverageWeight" numeric, "Created" timestamp, "Order" uuid, "ProductionLine" uuid)
LANGUAGE sql AS $$
    SELECT r.ID, r.Pallet, r.Command, r.TotalWeight, r.TotalCount, r.AverageWeight, r.Created, r."Order", r.ProductionLine
    FROM tblRECIEVED_PALLETS_BELBEVIK r
    WHERE ($1 IS NULL OR r."Order" = $1) AND ($2 IS NULL OR r.ProductionLine = $2) AND ($3 IS NULL OR r.Pallet = $3)
    ORDER BY r.Created
$$;
