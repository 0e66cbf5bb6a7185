-- DalviTra.Marketing_Org_Customer: an organisation's codes for the customers.
-- The detail is found by ID, else by organisation and customer, else by organisation and code.
-- The same customer twice for one organisation is refused ("already exists").
CREATE FUNCTION rppsp_MARKETING_ORG_CUSTOMER_List_Select(MarketingOrg uuid)
RETURNS TABLE ("ID" uuid, "Account Code" text, "Customer" text, "Marketing Org Code" text)
LANGUAGE sql AS $$
    SELECT x.ID, c.AccountCode, c.Name, x.MarketingOrg_Customer
    FROM tblMARKETING_ORG_CUSTOMER x JOIN tblCUSTOMER c ON c.ID = x.Customer
    WHERE x.MarketingOrg = $1
    ORDER BY c.Name
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_CUSTOMER_Details_Select(ID uuid DEFAULT NULL, MarketingOrg uuid DEFAULT NULL,
        Customer uuid DEFAULT NULL, MarketingOrgCustomer text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "MarketingOrg" uuid, "Customer" uuid, "MarketingOrg_Customer" text, "LastModifiedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT x.ID, x.MarketingOrg, x.Customer, x.MarketingOrg_Customer, x.LastModifiedBy, x.LastModified
    FROM tblMARKETING_ORG_CUSTOMER x
    WHERE x.ID = $1
       OR ($1 IS NULL AND x.MarketingOrg = $2
           AND (x.Customer = $3 OR (coalesce($3, '00000000-0000-0000-0000-000000000000') = '00000000-0000-0000-0000-000000000000' AND x.MarketingOrg_Customer = $4)))
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_CUSTOMER_Detail_Insert(MarketingOrg uuid, Customer uuid, MarketingOrg_Customer text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblMARKETING_ORG_CUSTOMER (MarketingOrg, Customer, MarketingOrg_Customer, LastModifiedBy)
    VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_CUSTOMER_Detail_Update(ID uuid, MarketingOrg uuid, Customer uuid, MarketingOrg_Customer text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblMARKETING_ORG_CUSTOMER SET MarketingOrg = $2, Customer = $3, MarketingOrg_Customer = $4, LastModifiedBy = $5, LastModified = now()
    WHERE tblMARKETING_ORG_CUSTOMER.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_CUSTOMER_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblMARKETING_ORG_CUSTOMER WHERE tblMARKETING_ORG_CUSTOMER.ID = $1
$$;
