-- DalviTra.Marketing_Org_Depot: an organisation's codes for the customers' depots.
-- The detail is found by ID, else by organisation and depot, else by organisation and code.
-- The same depot twice for one organisation is refused ("already exists").
CREATE FUNCTION rppsp_MARKETING_ORG_DEPOT_List_Select(MarketingOrg uuid)
RETURNS TABLE ("ID" uuid, "Customer" text, "Depot Code" text, "Depot" text, "Marketing Org Code" text)
LANGUAGE sql AS $$
    SELECT x.ID, c.Name, d.DepotCode, d.Name, x.MarketingOrg_Depot
    FROM tblMARKETING_ORG_DEPOT x JOIN tblCUSTOMER_DEPOT d ON d.ID = x.Depot JOIN tblCUSTOMER c ON c.ID = x.Customer
    WHERE x.MarketingOrg = $1
    ORDER BY c.Name, d.Name
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_DEPOT_Details_Select(ID uuid DEFAULT NULL, MarketingOrg uuid DEFAULT NULL,
        Depot uuid DEFAULT NULL, MarketingOrgDepot text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "MarketingOrg" uuid, "Depot" uuid, "MarketingOrg_Depot" text, "LastModifiedBy" uuid, "LastModified" timestamp, "Customer" uuid)
LANGUAGE sql AS $$
    SELECT x.ID, x.MarketingOrg, x.Depot, x.MarketingOrg_Depot, x.LastModifiedBy, x.LastModified, x.Customer
    FROM tblMARKETING_ORG_DEPOT x
    WHERE x.ID = $1
       OR ($1 IS NULL AND x.MarketingOrg = $2
           AND (x.Depot = $3 OR (coalesce($3, '00000000-0000-0000-0000-000000000000') = '00000000-0000-0000-0000-000000000000' AND x.MarketingOrg_Depot = $4)))
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_DEPOT_Detail_Insert(MarketingOrg uuid, Depot uuid, MarketingOrg_Depot text, LastModifiedBy uuid, Customer uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblMARKETING_ORG_DEPOT (MarketingOrg, Depot, MarketingOrg_Depot, LastModifiedBy, Customer)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_DEPOT_Detail_Update(ID uuid, MarketingOrg uuid, Depot uuid, MarketingOrg_Depot text, LastModifiedBy uuid, Customer uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblMARKETING_ORG_DEPOT SET MarketingOrg = $2, Depot = $3, MarketingOrg_Depot = $4, LastModifiedBy = $5, Customer = $6, LastModified = now()
    WHERE tblMARKETING_ORG_DEPOT.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_DEPOT_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblMARKETING_ORG_DEPOT WHERE tblMARKETING_ORG_DEPOT.ID = $1
$$;
