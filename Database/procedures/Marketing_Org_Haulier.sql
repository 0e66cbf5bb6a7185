-- DalviTra.Marketing_Org_Haulier: an organisation's codes for the hauliers (suppliers flagged as hauliers).
-- The detail is found by ID, else by organisation and haulier, else by organisation and code.
-- The same haulier twice for one organisation is refused ("already exists").
CREATE FUNCTION rppsp_MARKETING_ORG_HAULIER_List_Select(MarketingOrg uuid)
RETURNS TABLE ("ID" uuid, "Haulier" text, "Marketing Org Code" text)
LANGUAGE sql AS $$
    SELECT x.ID, s.Name, x.MarketingOrg_Haulier
    FROM tblMARKETING_ORG_HAULIER x JOIN tblSUPPLIER s ON s.ID = x.Haulier
    WHERE x.MarketingOrg = $1
    ORDER BY s.Name
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_HAULIER_Details_Select(ID uuid DEFAULT NULL, MarketingOrg uuid DEFAULT NULL,
        Haulier uuid DEFAULT NULL, MarketingOrgHaulier text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "MarketingOrg" uuid, "Haulier" uuid, "MarketingOrg_Haulier" text, "LastModifiedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT x.ID, x.MarketingOrg, x.Haulier, x.MarketingOrg_Haulier, x.LastModifiedBy, x.LastModified
    FROM tblMARKETING_ORG_HAULIER x
    WHERE x.ID = $1
       OR ($1 IS NULL AND x.MarketingOrg = $2
           AND (x.Haulier = $3 OR (coalesce($3, '00000000-0000-0000-0000-000000000000') = '00000000-0000-0000-0000-000000000000' AND x.MarketingOrg_Haulier = $4)))
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_HAULIER_Detail_Insert(MarketingOrg uuid, Haulier uuid, MarketingOrg_Haulier text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblMARKETING_ORG_HAULIER (MarketingOrg, Haulier, MarketingOrg_Haulier, LastModifiedBy)
    VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_HAULIER_Detail_Update(ID uuid, MarketingOrg uuid, Haulier uuid, MarketingOrg_Haulier text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblMARKETING_ORG_HAULIER SET MarketingOrg = $2, Haulier = $3, MarketingOrg_Haulier = $4, LastModifiedBy = $5, LastModified = now()
    WHERE tblMARKETING_ORG_HAULIER.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_HAULIER_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblMARKETING_ORG_HAULIER WHERE tblMARKETING_ORG_HAULIER.ID = $1
$$;
