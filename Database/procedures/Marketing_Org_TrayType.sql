-- DalviTra.Marketing_Org_TrayType: an organisation's codes for the tray types.
-- The detail is found by ID, else by organisation and traytype, else by organisation and code.
-- The same traytype twice for one organisation is refused ("already exists").
CREATE FUNCTION rppsp_MARKETING_ORG_TRAYTYPE_List_Select(MarketingOrg uuid)
RETURNS TABLE ("ID" uuid, "Tray Type" text, "Marketing Org Code" text)
LANGUAGE sql AS $$
    SELECT x.ID, t.Code, x.MarketingOrg_Tray
    FROM tblMARKETING_ORG_TRAYTYPE x JOIN tblTRAY_TYPE t ON t.ID = x.TrayType
    WHERE x.MarketingOrg = $1
    ORDER BY t.Code
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_TRAYTYPE_Details_Select(ID uuid DEFAULT NULL, MarketingOrg uuid DEFAULT NULL,
        TrayType uuid DEFAULT NULL, MarketingOrgTrayType text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "MarketingOrg" uuid, "TrayType" uuid, "MarketingOrg_Tray" text, "LastModifiedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT x.ID, x.MarketingOrg, x.TrayType, x.MarketingOrg_Tray, x.LastModifiedBy, x.LastModified
    FROM tblMARKETING_ORG_TRAYTYPE x
    WHERE x.ID = $1
       OR ($1 IS NULL AND x.MarketingOrg = $2
           AND (x.TrayType = $3 OR (coalesce($3, '00000000-0000-0000-0000-000000000000') = '00000000-0000-0000-0000-000000000000' AND x.MarketingOrg_Tray = $4)))
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_TRAYTYPE_Detail_Insert(MarketingOrg uuid, TrayType uuid, MarketingOrg_Tray text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblMARKETING_ORG_TRAYTYPE (MarketingOrg, TrayType, MarketingOrg_Tray, LastModifiedBy)
    VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_TRAYTYPE_Detail_Update(ID uuid, MarketingOrg uuid, TrayType uuid, MarketingOrg_Tray text, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblMARKETING_ORG_TRAYTYPE SET MarketingOrg = $2, TrayType = $3, MarketingOrg_Tray = $4, LastModifiedBy = $5, LastModified = now()
    WHERE tblMARKETING_ORG_TRAYTYPE.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_TRAYTYPE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblMARKETING_ORG_TRAYTYPE WHERE tblMARKETING_ORG_TRAYTYPE.ID = $1
$$;
