-- DalviTra.Production_Order, in its plainest form: one order by ID, sales line or number, and the
-- orders required between two dates in the given statuses (a list of status IDs, each followed by
-- a comma; all statuses without one). The customer key is taken, not used. A new order starts NEW
-- and takes its product's packaging bill of materials; an update keeps an optional value that is
-- left out. An order whose pallets were made can't be deleted (in use).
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
RETURNS TABLE ("ID" uuid, "Number" integer, "Product" text, "Customer" text, "Production Line" text,
               "Required" numeric, "Produced" numeric, "Remaining" numeric, "Required Date" timestamp,
               "Status" text, "Status Code" text, "ProductionLineID" uuid, "Started" timestamp, "Finished" timestamp)
LANGUAGE sql AS $$
    SELECT o.ID, o.Number, pr.Name, c.Name, l.Name, o.RequiredQty, o.ProducedQty,
           greatest(o.RequiredQty - o.ProducedQty, 0), o.RequiredDate, s.Display, s.Code, o.ProductionLine, o.Started,
           o.Finished
    FROM tblPRODUCTION_ORDER o
    JOIN tblPRODUCT pr ON pr.ID = o.Product
    JOIN tblSTATUS s ON s.ID = o.Status
    LEFT JOIN tblCUSTOMER c ON c.ID = o.Customer
    LEFT JOIN tblPRODUCTION_LINE l ON l.ID = o.ProductionLine
    WHERE o.RequiredDate BETWEEN $2 AND $3
      AND ($4 IS NULL OR o.Status::text = ANY (string_to_array(lower($4), ',')))
      AND ($5 IS NULL OR o.ProductionLine::text = ANY (string_to_array(lower($5), ',')))
      AND ($6 IS NULL OR o.SalesOrderDetail = $6)
    ORDER BY o.Number
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_Detail_Insert(Product uuid, RequiredQty numeric, RequiredDate timestamp,
    ModifiedBy uuid, ProductionLine uuid DEFAULT NULL, Customer uuid DEFAULT NULL, SalesOrderDetail uuid DEFAULT NULL,
    Variety uuid DEFAULT NULL, TrayType uuid DEFAULT NULL, PalletType uuid DEFAULT NULL, DepotDate timestamp DEFAULT NULL,
    MinimumDepotDate timestamp DEFAULT NULL, MaximumDepotDate timestamp DEFAULT NULL)
RETURNS uuid
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredQty, RequiredDate, ProductionLine, Customer,
        SalesOrderDetail, Variety, TrayType, PalletType, DepotDate, MinimumDepotDate, MaximumDepotDate,
        CreatedBy, ModifiedBy)
    SELECT $1, s.ID, $2, $3, $5, $6, $7, $8, $9, $10, $11, $12, $13, $4, $4
    FROM tblSTATUS s WHERE upper(s.Code) = 'NEW' AND upper(s.Type) = 'PRODUCTIONORDER'
    RETURNING ID
$$;

-- A value the data layer leaves out (none chosen, the depot date unticked) is cleared; the line
-- is kept, as 043 leaves it out too when the licence takes the line list away.
CREATE FUNCTION rppsp_PRODUCTION_ORDER_Detail_Update(ID uuid, Status uuid, BatchPending boolean,
    LastBatchDate timestamp, Started timestamp, Finished timestamp, ProducedQty numeric, Product uuid,
    RequiredQty numeric, RequiredDate timestamp, ModifiedBy uuid, ProductionLine uuid DEFAULT NULL,
    Customer uuid DEFAULT NULL, SalesOrderDetail uuid DEFAULT NULL, Variety uuid DEFAULT NULL,
    TrayType uuid DEFAULT NULL, PalletType uuid DEFAULT NULL, DepotDate timestamp DEFAULT NULL,
    MinimumDepotDate timestamp DEFAULT NULL, MaximumDepotDate timestamp DEFAULT NULL)
RETURNS uuid
LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_ORDER o SET Status = $2, BatchPending = $3, LastBatchDate = $4, Started = $5,
        Finished = $6, ProducedQty = $7, Product = $8, RequiredQty = $9, RequiredDate = $10, ModifiedBy = $11,
        ModifiedDate = now(), ProductionLine = coalesce($12, o.ProductionLine), Customer = $13,
        SalesOrderDetail = $14, Variety = $15, TrayType = $16, PalletType = $17, DepotDate = $18,
        MinimumDepotDate = $19, MaximumDepotDate = $20
    WHERE o.ID = $1
    RETURNING o.ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_Detail_Delete(ID uuid)
RETURNS void
LANGUAGE plpgsql AS $$
BEGIN
    IF EXISTS (SELECT 1 FROM tblPALLET p WHERE p.Production = $1) THEN
        RAISE foreign_key_violation USING MESSAGE = 'The production order has pallets.';
    END IF;
    DELETE FROM tblPRODUCTION_ORDER o WHERE o.ID = $1;
END
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Insert(ProductionOrder uuid, Product uuid, LastModifiedBy uuid)
RETURNS void
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_ORDER_PACKAGING_BOM (ProductionOrder, Packaging, Quantity, LastModifiedBy)
    SELECT $1, b.Packaging, b.Quantity, $3 FROM tblBILL_OF_MATERIAL_PACKAGING b WHERE b.Product = $2 AND b.Active
$$;

-- The touchscreen (072) runs an order: a start (or a continue after a stop) marks it in progress,
-- started at the first start and no longer finished; a stop marks it finished; each pallet made
-- adds its quantity to what was produced.
CREATE FUNCTION rppsp_PRODUCTION_ORDER_Start_Update(ID uuid, "user" uuid)
RETURNS void
LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_ORDER o SET Started = coalesce(o.Started, now()), Finished = NULL, ModifiedBy = $2,
        ModifiedDate = now(),
        Status = (SELECT s.ID FROM tblSTATUS s WHERE upper(s.Code) = 'PROGRESS' AND upper(s.Type) = 'PRODUCTIONORDER')
    WHERE o.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_Stop_Update(ID uuid, "user" uuid)
RETURNS void
LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_ORDER o SET Finished = now(), ModifiedBy = $2, ModifiedDate = now() WHERE o.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_ProduceQty_Update(ID uuid, Qty numeric, "user" uuid)
RETURNS void
LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_ORDER o SET ProducedQty = o.ProducedQty + $2, ModifiedBy = $3, ModifiedDate = now()
    WHERE o.ID = $1
$$;

-- The order's pallets that the check-weigher of their line has not reported (009's received pallets).
CREATE FUNCTION rppsp_PRODUCTION_ORDER_Checkweigher_Pallets_Missing_Select("order" uuid)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number FROM tblPALLET p
    WHERE p.Production = $1
      AND NOT EXISTS (SELECT 1 FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.Pallet = p.ID)
    ORDER BY p.Number
$$;

-- The raw material pallets of an order (072's batch run by order): PreAllocated true gives those
-- set aside for the order, PreAllocated false the pallets on the order's line that are on stock and
-- not yet set aside; narrowed to a product group and a product or raw material when given. As the
-- line's own list (Production_Line.sql), with the weight the check-weigher packed out of each.
CREATE FUNCTION rppsp_PRODUCTION_ORDER_Material_Pallet_Select("order" uuid, PreAllocated boolean DEFAULT false,
    ProductGroup uuid DEFAULT NULL, Product uuid DEFAULT NULL, RawMaterial uuid DEFAULT NULL,
    PreAllocatedMode boolean DEFAULT false)
RETURNS TABLE ("ID" uuid, "Number" integer, "Available" numeric, "Product Code" text, "Product" text,
               "Supplier Code" text, "Supplier Name" text, "ProductID" uuid, "Product Group" uuid, "Units" numeric,
               "Current Net Weight" numeric, "AverageWeight" numeric, "Total Count" numeric, "PackedoutWeight" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.CurrentQuantity, pr.ProductCode, pr.Name, su.Code, su.Name, pr.ID, pr.ProductGroup,
           pr.Units, coalesce(nullif(p.CurrentNetWeight, 0), p.CurrentQuantity * pr.Units),
           coalesce((SELECT avg(r.AverageWeight) FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.Pallet = p.ID), 0),
           coalesce((SELECT sum(r.TotalCount) FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.Pallet = p.ID), 0),
           coalesce((SELECT sum(r.TotalWeight) FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.Pallet = p.ID), 0)
    FROM tblPALLET p
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblSTATUS s ON s.ID = p.Status
    LEFT JOIN tblCONSIGNMENT_HEADER c ON c.ID = p.ConsignmentHeader
    LEFT JOIN tblSUPPLIER su ON su.ID = c.Supplier
    WHERE p.CurrentQuantity > 0
      AND ($3 IS NULL OR pr.ProductGroup = $3) AND (coalesce($4, $5) IS NULL OR p.Product = coalesce($4, $5))
      AND CASE WHEN $2 THEN EXISTS (SELECT 1 FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION a
                                    WHERE a.Pallet = p.ID AND a."Order" = $1)
               ELSE p.ProductionLine = (SELECT o.ProductionLine FROM tblPRODUCTION_ORDER o WHERE o.ID = $1)
                    AND upper(s.Code) = 'ONSTOCK'
                    AND NOT EXISTS (SELECT 1 FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION a WHERE a.Pallet = p.ID) END
    ORDER BY p.Number
$$;

-- The same pallets summed per product.
CREATE FUNCTION rppsp_PRODUCTION_ORDER_Material_Grouped_Select("order" uuid, PreAllocated boolean DEFAULT false,
    ProductGroup uuid DEFAULT NULL, Product uuid DEFAULT NULL, RawMaterial uuid DEFAULT NULL,
    PreAllocatedMode boolean DEFAULT false)
RETURNS TABLE ("Product" uuid, "Product Group" uuid, "Available" numeric, "Units" numeric, "Current Net Weight" numeric,
               "PackedoutWeight" numeric)
LANGUAGE sql AS $$
    SELECT m."ProductID", m."Product Group", sum(m."Available"), m."Units", sum(m."Current Net Weight"),
           sum(m."PackedoutWeight")
    FROM rppsp_PRODUCTION_ORDER_Material_Pallet_Select($1, $2, $3, $4, $5, $6) m
    GROUP BY m."ProductID", m."Product Group", m."Units"
$$;
