-- DalviTra.Bill_Of_Material_Packaging: the packaging lines of a finished product.
CREATE FUNCTION rppsp_BILL_OF_MATERIAL_PACKAGING_List(Product uuid)
RETURNS TABLE ("ID" uuid, "Product" uuid, "Packaging" uuid, "Code" text, "Name" text, "Quantity" numeric,
               "U.O.M" text, "Active" boolean, "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT k.ID, k.Product, k.Packaging, p.ProductCode, p.Name, k.Quantity, u.Name, k.Active, k.LastModified, k.LastModifiedBy
    FROM tblBILL_OF_MATERIAL_PACKAGING k
    JOIN tblPRODUCT p ON p.ID = k.Packaging
    LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    WHERE k.Product = $1
    ORDER BY p.Name
$$;

CREATE FUNCTION rppsp_BILL_OF_MATERIAL_PACKAGING_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Product" uuid, "Packaging" uuid, "Quantity" numeric, "Active" boolean,
               "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT k.ID, k.Product, k.Packaging, k.Quantity, k.Active, k.LastModified, k.LastModifiedBy
    FROM tblBILL_OF_MATERIAL_PACKAGING k WHERE k.ID = $1
$$;

CREATE FUNCTION rppsp_BILL_OF_MATERIAL_PACKAGING_Insert(Product uuid, Packaging uuid, Quantity numeric,
        LastModifiedBy uuid, Active boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblBILL_OF_MATERIAL_PACKAGING (Product, Packaging, Quantity, LastModifiedBy, Active)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_BILL_OF_MATERIAL_PACKAGING_Update(ID uuid, Product uuid, Packaging uuid, Quantity numeric,
        LastModifiedBy uuid, Active boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblBILL_OF_MATERIAL_PACKAGING SET Product = $2, Packaging = $3, Quantity = $4, LastModifiedBy = $5,
        Active = $6, LastModified = now()
    WHERE tblBILL_OF_MATERIAL_PACKAGING.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_BILL_OF_MATERIAL_PACKAGING_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblBILL_OF_MATERIAL_PACKAGING WHERE tblBILL_OF_MATERIAL_PACKAGING.ID = $1
$$;
