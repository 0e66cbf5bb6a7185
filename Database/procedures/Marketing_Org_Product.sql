-- DalviTra.Marketing_Org_Product: an organisation's codes for the products, with the product's group.
-- The detail is found by ID, else by organisation and product, else by organisation and code.
-- The same product twice for one organisation is refused ("already exists").
CREATE FUNCTION rppsp_MARKETING_ORG_PRODUCT_List_Select(MarketingOrg uuid)
RETURNS TABLE ("ID" uuid, "Product Group" text, "Product Code" text, "Product" text, "Marketing Org Code" text)
LANGUAGE sql AS $$
    SELECT x.ID, g.Name, p.ProductCode, p.Name, x.MarketingOrg_Product
    FROM tblMARKETING_ORG_PRODUCT x JOIN tblPRODUCT p ON p.ID = x.Product JOIN tblPRODUCT_GROUP g ON g.ID = x.ProductGroup
    WHERE x.MarketingOrg = $1
    ORDER BY g.Name, p.Name
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PRODUCT_Details_Select(ID uuid DEFAULT NULL, MarketingOrg uuid DEFAULT NULL,
        Product uuid DEFAULT NULL, MarketingOrgProduct text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "MarketingOrg" uuid, "Product" uuid, "MarketingOrg_Product" text, "LastModifiedBy" uuid, "LastModified" timestamp, "ProductGroup" uuid)
LANGUAGE sql AS $$
    SELECT x.ID, x.MarketingOrg, x.Product, x.MarketingOrg_Product, x.LastModifiedBy, x.LastModified, x.ProductGroup
    FROM tblMARKETING_ORG_PRODUCT x
    WHERE x.ID = $1
       OR ($1 IS NULL AND x.MarketingOrg = $2
           AND (x.Product = $3 OR (coalesce($3, '00000000-0000-0000-0000-000000000000') = '00000000-0000-0000-0000-000000000000' AND x.MarketingOrg_Product = $4)))
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PRODUCT_Detail_Insert(MarketingOrg uuid, Product uuid, MarketingOrg_Product text, LastModifiedBy uuid, ProductGroup uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblMARKETING_ORG_PRODUCT (MarketingOrg, Product, MarketingOrg_Product, LastModifiedBy, ProductGroup)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PRODUCT_Detail_Update(ID uuid, MarketingOrg uuid, Product uuid, MarketingOrg_Product text, LastModifiedBy uuid, ProductGroup uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblMARKETING_ORG_PRODUCT SET MarketingOrg = $2, Product = $3, MarketingOrg_Product = $4, LastModifiedBy = $5, ProductGroup = $6, LastModified = now()
    WHERE tblMARKETING_ORG_PRODUCT.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PRODUCT_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblMARKETING_ORG_PRODUCT WHERE tblMARKETING_ORG_PRODUCT.ID = $1
$$;
