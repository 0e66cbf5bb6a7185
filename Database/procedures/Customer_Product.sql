-- DalviTra.Customer_Product: the products on a customer's list (every customer's when no
-- CustomerID is given), with the names and the product's group.
CREATE FUNCTION rppsp_CUSTOMER_PRODUCT_List_Select(CustomerID uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "Customer Name" text, "Product" uuid, "Product Name" text,
               "Product Group" uuid)
LANGUAGE sql AS $$
    SELECT cp.ID, cp.Customer, c.Name, cp.Product, p.Name, p.ProductGroup
    FROM tblCUSTOMER_PRODUCT cp
    JOIN tblCUSTOMER c ON c.ID = cp.Customer
    JOIN tblPRODUCT p ON p.ID = cp.Product
    WHERE $1 IS NULL OR cp.Customer = $1
    ORDER BY c.Name, p.Name
$$;

CREATE FUNCTION rppsp_CUSTOMER_PRODUCT_Details_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Customer" uuid, "Product" uuid, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT cp.ID, cp.Customer, cp.Product, cp.LastModifiedBy FROM tblCUSTOMER_PRODUCT cp WHERE cp.ID = $1
$$;

CREATE FUNCTION rppsp_CUSTOMER_PRODUCT_Detail_Insert(Customer uuid, Product uuid, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCUSTOMER_PRODUCT (Customer, Product, LastModifiedBy) VALUES ($1, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_CUSTOMER_PRODUCT_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCUSTOMER_PRODUCT WHERE tblCUSTOMER_PRODUCT.ID = $1
$$;

-- The products of a group on a customer's list (075 offers them on a sales order line).
CREATE FUNCTION rppsp_CUSTOMER_SELECTED_PRODUCTS_Select(Customer uuid, ProductGroup uuid)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name
    FROM tblCUSTOMER_PRODUCT cp JOIN tblPRODUCT p ON p.ID = cp.Product
    WHERE cp.Customer = $1 AND p.ProductGroup = $2
    ORDER BY p.Name
$$;
