-- DalviTra.Product_EDI: the codes customers order products by in their EDI messages. The list
-- gives the enabled or the disabled ones; one is found by ID, else by customer and code.
CREATE FUNCTION rppsp_PRODUCTS_EDI_List_Select(Enabled boolean)
RETURNS TABLE ("ID" uuid, "Customer" text, "EDI Code" text, "Product Code" text, "Product" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT e.ID, c.Name, e.EDICode, p.ProductCode, p.Name, e.Enabled
    FROM tblPRODUCTS_EDI e
    JOIN tblCUSTOMER c ON c.ID = e.Customer
    JOIN tblPRODUCT p ON p.ID = e.Product
    WHERE e.Enabled = $1
    ORDER BY c.Name, e.EDICode
$$;

CREATE FUNCTION rppsp_PRODUCTS_EDI_Select(ID uuid DEFAULT NULL, Customer uuid DEFAULT NULL, EDICode text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "EDICode" text, "Customer" uuid, "Product" uuid, "Enabled" boolean, "LastModified" timestamp,
               "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT e.ID, e.EDICode, e.Customer, e.Product, e.Enabled, e.LastModified, e.LastModifiedBy
    FROM tblPRODUCTS_EDI e
    WHERE e.ID = $1 OR ($1 IS NULL AND e.Customer = $2 AND e.EDICode = $3)
$$;

CREATE FUNCTION rppsp_PRODUCTS_EDI_Insert(Customer uuid, EDICode text, Product uuid, Enabled boolean, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTS_EDI (Customer, EDICode, Product, Enabled, LastModifiedBy)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTS_EDI_Update(ID uuid, Customer uuid, EDICode text, Product uuid, Enabled boolean, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCTS_EDI SET Customer = $2, EDICode = $3, Product = $4, Enabled = $5, LastModifiedBy = $6,
        LastModified = now()
    WHERE tblPRODUCTS_EDI.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTS_EDI_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCTS_EDI WHERE tblPRODUCTS_EDI.ID = $1
$$;
