-- DalviTra.Bill_Of_Material. The percentage is stored in whole percent (as the screens save it):
-- the product's list gives it so ("Produce %", 0 for a product by units), the details give it as
-- a fraction (0.5), which the details screen shows times 100.

-- The finished products with their bills of materials, of one group or of all.
CREATE FUNCTION rppsp_BOM_List_Select("group" uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Product Group" text, "Units" numeric, "U.O.M" text,
               "Method" text, "Raw Materials" bigint, "Packaging" bigint)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, g.Name, p.Units, u.Name,
           CASE WHEN p.BOMPercentage THEN 'Percentage Split' ELSE 'By Units' END,
           (SELECT count(*) FROM tblBOM b WHERE b.Product = p.ID),
           (SELECT count(*) FROM tblBILL_OF_MATERIAL_PACKAGING k WHERE k.Product = p.ID)
    FROM tblPRODUCT p
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    WHERE p.Finished AND p.Produce AND p.Enabled AND ($1 IS NULL OR p.ProductGroup = $1)
    ORDER BY p.Name
$$;

-- The raw materials of a group that a line may name.
CREATE FUNCTION rppsp_BOM_Material_List_Select(ProductGroup uuid)
RETURNS TABLE ("ID" uuid, "Name" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.Name FROM tblPRODUCT p
    WHERE p.RawMaterial AND p.Enabled AND p.ProductGroup = $1
    ORDER BY p.Name
$$;

-- A product's lines; a line without a material is "ANY" of its group.
CREATE FUNCTION rppsp_BOM_Product_List_Select(ProductID uuid)
RETURNS TABLE ("ID" uuid, "Product" uuid, "Material" uuid, "GroupID" uuid, "Product Group" text,
               "Product Name" text, "Units" numeric, "Waste Factor" numeric, "Produce %" numeric, "Is Packaging" boolean)
LANGUAGE sql AS $$
    SELECT b.ID, b.Product, b.Material, b.ProductGroup, g.Name, coalesce(m.Name, 'ANY'), b.Units, b.WasteFactor,
           CASE WHEN p.BOMPercentage THEN b.ProducePercentage ELSE 0 END, g.Packaging
    FROM tblBOM b
    JOIN tblPRODUCT p ON p.ID = b.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = b.ProductGroup
    LEFT JOIN tblPRODUCT m ON m.ID = b.Material
    WHERE b.Product = $1
    ORDER BY g.Name, coalesce(m.Name, 'ANY')
$$;

CREATE FUNCTION rppsp_BOM_Details_Select(BOMID uuid)
RETURNS TABLE ("ID" uuid, "Material" uuid, "Units" numeric, "WasteFactor" numeric, "ProductGroup" uuid,
               "ProducePercentage" numeric)
LANGUAGE sql AS $$
    SELECT b.ID, b.Material, b.Units, b.WasteFactor, b.ProductGroup, b.ProducePercentage / 100
    FROM tblBOM b WHERE b.ID = $1
$$;

CREATE FUNCTION rppsp_BOM_Exists_Select(Product uuid, Material uuid, ProductGroup uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT b.ID FROM tblBOM b
    WHERE b.Product = $1 AND b.Material IS NOT DISTINCT FROM $2 AND b.ProductGroup = $3
$$;

CREATE FUNCTION rppsp_BOM_Detail_Insert(ProductID uuid, Units numeric, WasteFactor numeric, LastModifiedBy uuid,
        ProductGroup uuid, ProducePercentage numeric, MaterialID uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblBOM (Product, Units, WasteFactor, LastModifiedBy, ProductGroup, ProducePercentage, Material)
    VALUES ($1, $2, $3, $4, $5, $6, $7) RETURNING ID
$$;

CREATE FUNCTION rppsp_BOM_Detail_Update(ID uuid, ProductID uuid, Units numeric, WasteFactor numeric, LastModifiedBy uuid,
        ProductGroup uuid, ProducePercentage numeric, MaterialID uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblBOM SET Product = $2, Units = $3, WasteFactor = $4, LastModifiedBy = $5, ProductGroup = $6,
        ProducePercentage = $7, Material = $8, LastModified = now()
    WHERE tblBOM.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_BOM_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblBOM WHERE tblBOM.ID = $1
$$;
