-- DalviTra.Consignment_Detail, in its plainest form: the lines of a consignment. The customer key
-- is taken, not used.
CREATE FUNCTION rppsp_CONSIGNMENT_DETAILS_List_Select(HeaderID uuid, CustomerEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Product" text, "Quantity" numeric)
LANGUAGE sql AS $$
    SELECT d.ID, pr.Name, d.Quantity FROM tblCONSIGNMENT_DETAIL d JOIN tblPRODUCT pr ON pr.ID = d.Product
    WHERE d.HeaderID = $1 ORDER BY pr.Name
$$;
