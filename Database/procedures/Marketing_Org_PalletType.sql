-- DalviTra.Marketing_Org_PalletType: an organisation's codes for the pallet types.
-- The detail is found by ID, else by organisation and pallettype, else by organisation and code.
-- The same pallettype twice for one organisation is refused ("already exists").
CREATE FUNCTION rppsp_MARKETING_ORG_PALLETTYPE_List_Select(MarketingOrg uuid)
RETURNS TABLE ("ID" uuid, "Pallet Type" text, "Marketing Org Code" text)
LANGUAGE sql AS $$
    SELECT x.ID, p.Name, x.MarketingOrg_Pallet
    FROM tblMARKETING_ORG_PALLETTYPE x JOIN tblPALLET_TYPE p ON p.ID = x.PalletType
    WHERE x.MarketingOrg = $1
    ORDER BY p.Name
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PALLETTYPE_Details_Select(ID uuid DEFAULT NULL, MarketingOrg uuid DEFAULT NULL,
        PalletType uuid DEFAULT NULL, MarketingOrgPalletType text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "MarketingOrg" uuid, "PalletType" uuid, "MarketingOrg_Pallet" text, "LastModifiedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT x.ID, x.MarketingOrg, x.PalletType, x.MarketingOrg_Pallet, x.LastModifiedBy, x.LastModified
    FROM tblMARKETING_ORG_PALLETTYPE x
    WHERE x.ID = $1
       OR ($1 IS NULL AND x.MarketingOrg = $2
           AND (x.PalletType = $3 OR (coalesce($3, '00000000-0000-0000-0000-000000000000') = '00000000-0000-0000-0000-000000000000' AND x.MarketingOrg_Pallet = $4)))
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PALLETTYPE_Detail_Insert(MarketingOrg uuid, PalletType uuid, MarketingOrg_Pallet text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblMARKETING_ORG_PALLETTYPE (MarketingOrg, PalletType, MarketingOrg_Pallet, LastModifiedBy)
    VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PALLETTYPE_Detail_Update(ID uuid, MarketingOrg uuid, PalletType uuid, MarketingOrg_Pallet text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblMARKETING_ORG_PALLETTYPE SET MarketingOrg = $2, PalletType = $3, MarketingOrg_Pallet = $4, LastModifiedBy = $5, LastModified = now()
    WHERE tblMARKETING_ORG_PALLETTYPE.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_PALLETTYPE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblMARKETING_ORG_PALLETTYPE WHERE tblMARKETING_ORG_PALLETTYPE.ID = $1
$$;
