-- DalviTra.Production_Order_Packaging_BOM: an order's packaging lines (with the packaging's name
-- and unit of measure), one line, and a line added, changed (its quantity) or removed.
CREATE FUNCTION rppsp_PRODUCTION_ORDER_PACKAGING_BOM_List(ProductionOrder uuid)
RETURNS TABLE ("ID" uuid, "Code" text, "Packaging" text, "Quantity" numeric, "U.O.M" text)
LANGUAGE sql AS $$
    SELECT b.ID, p.ProductCode, p.Name, b.Quantity, u.Name
    FROM tblPRODUCTION_ORDER_PACKAGING_BOM b
    JOIN tblPRODUCT p ON p.ID = b.Packaging
    LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    WHERE b.ProductionOrder = $1
    ORDER BY p.Name
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "ProductionOrder" uuid, "Packaging" uuid, "Quantity" numeric, "LastModified" timestamp,
               "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT b.ID, b.ProductionOrder, b.Packaging, b.Quantity, b.LastModified, b.LastModifiedBy
    FROM tblPRODUCTION_ORDER_PACKAGING_BOM b WHERE b.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_PACKAGING_BOM_DETAIL_Insert(ProductionOrder uuid, Packaging uuid,
    Quantity numeric, LastModifiedBy uuid)
RETURNS uuid
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_ORDER_PACKAGING_BOM (ProductionOrder, Packaging, Quantity, LastModifiedBy)
    VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Update(ID uuid, Quantity numeric, LastModifiedBy uuid)
RETURNS uuid
LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_ORDER_PACKAGING_BOM b SET Quantity = $2, LastModifiedBy = $3, LastModified = now()
    WHERE b.ID = $1 RETURNING b.ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Delete(ID uuid)
RETURNS void
LANGUAGE sql AS $$
    DELETE FROM tblPRODUCTION_ORDER_PACKAGING_BOM b WHERE b.ID = $1
$$;
