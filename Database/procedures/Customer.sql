-- DalviTra.Customer, in its plainest form: the list of enabled (or all) customers and always the
-- one named by AllwaysInclude (spelled as the data layer passes it). The key is taken, not used.
CREATE FUNCTION rppsp_CUSTOMER_List_Select(Enabled boolean, EncryptionKey text DEFAULT NULL, AllwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Account Code" text, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT c.ID, c.AccountCode, c.Name, c.Enabled FROM tblCUSTOMER c
    WHERE c.Enabled OR NOT $1 OR c.ID = $3
    ORDER BY c.Name
$$;
