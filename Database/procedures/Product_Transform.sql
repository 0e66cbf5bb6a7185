-- DalviTra.Product_Transform: the products a product may be turned into. The list gives, for each,
-- the product it belongs to, the other product's ID ("Secondary ID"), code and name.
CREATE FUNCTION rppsp_PRODUCT_TRANSFORM_List(Product uuid)
RETURNS TABLE ("ID" uuid, "Product" uuid, "Secondary ID" uuid, "Code" text, "Name" text, "Added" timestamp)
LANGUAGE sql AS $$
    SELECT t.ID, t.Product, t.NewProduct, p.ProductCode, p.Name, t.AddedDate
    FROM tblPRODUCT_TRANSFORM t JOIN tblPRODUCT p ON p.ID = t.NewProduct
    WHERE t.Product = $1
    ORDER BY p.ProductCode
$$;

CREATE FUNCTION rppsp_PRODUCT_TRANSFORM_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Product" uuid, "NewProduct" uuid, "AddedBy" uuid, "AddedDate" timestamp)
LANGUAGE sql AS $$
    SELECT t.ID, t.Product, t.NewProduct, t.AddedBy, t.AddedDate FROM tblPRODUCT_TRANSFORM t WHERE t.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCT_TRANSFORM_Detail_Insert(Product uuid, NewProduct uuid, AddedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_TRANSFORM (Product, NewProduct, AddedBy) VALUES ($1, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCT_TRANSFORM_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCT_TRANSFORM WHERE tblPRODUCT_TRANSFORM.ID = $1
$$;
