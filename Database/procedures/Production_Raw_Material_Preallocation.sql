-- DalviTra.Production_Raw_Material_Preallocation, in its plainest form: the pallets set aside for
-- a line's order, or (no order given) those set aside for the line generally, with the pallet's
-- number, trays left, product and (for a consignment's pallet) supplier, as the touchscreen (072)
-- shows them.
CREATE FUNCTION rppsp_PRODUCTION_Raw_Material_Preallocation_List_Select(ProductionLine uuid,
    ProductionOrder uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "ProductionLine" uuid, "Order" uuid, "Pallet" uuid, "AddedDate" timestamp,
               "Pallet No" integer, "Quantity" numeric, "Product Code" text, "Product" text, "Supplier Code" text,
               "Supplier Name" text)
LANGUAGE sql AS $$
    SELECT a.ID, a.ProductionLine, a."Order", a.Pallet, a.AddedDate, p.Number, p.CurrentQuantity, pr.ProductCode,
           pr.Name, su.Code, su.Name
    FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION a
    JOIN tblPALLET p ON p.ID = a.Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblCONSIGNMENT_HEADER c ON c.ID = p.ConsignmentHeader
    LEFT JOIN tblSUPPLIER su ON su.ID = c.Supplier
    WHERE a.ProductionLine = $1 AND (a."Order" = $2 OR ($2 IS NULL AND a."Order" IS NULL))
    ORDER BY a.AddedDate
$$;

-- The touchscreen (072) sets a pallet aside for a line (and order), finds it by its pallet, and
-- takes it off again.
CREATE FUNCTION rppsp_PRODUCTION_Raw_Material_Preallocation_Select(PalletID uuid)
RETURNS TABLE ("ID" uuid, "ProductionLine" uuid, "Order" uuid, "Pallet" uuid)
LANGUAGE sql AS $$
    SELECT a.ID, a.ProductionLine, a."Order", a.Pallet FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION a
    WHERE a.Pallet = $1 ORDER BY a.AddedDate DESC LIMIT 1
$$;

CREATE FUNCTION rppsp_PRODUCTION_Raw_Material_Preallocation_Insert(ProductionLine uuid, Pallet uuid, AddedBy uuid,
    ProductionOrder uuid DEFAULT NULL)
RETURNS uuid
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_RAW_MATERIAL_PREALLOCATION (ProductionLine, "Order", Pallet, AddedBy)
    VALUES ($1, $4, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_Raw_Material_Preallocation_Delete(Pallet uuid)
RETURNS void
LANGUAGE sql AS $$
    DELETE FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION a WHERE a.Pallet = $1
$$;
