-- Each filter narrows the list when given; Enabled false lists disabled groups too, and the group
-- AlwaysInlcude (spelled as the data layer passes it) is listed whatever the filters say.
CREATE FUNCTION rppsp_PRODUCT_GROUP_List_Select(RawMaterial boolean DEFAULT NULL, Packaging boolean DEFAULT NULL,
                                                AlwaysInlcude uuid DEFAULT NULL, Enabled boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "GroupCode" text, "Name" text, "RawMaterial" boolean, "Packaging" boolean,
               "CommonDenominator" numeric, "Enabled" boolean, "Yield" numeric, "CommonDenominatorUnit" uuid)
LANGUAGE sql AS $$
    SELECT g.ID, g.GroupCode, g.Name, g.RawMaterial, g.Packaging, g.CommonDenominator, g.Enabled, g.Yield,
           g.CommonDenominatorUnit
    FROM tblPRODUCT_GROUP g
    WHERE g.ID = $3
       OR (($1 IS NULL OR g.RawMaterial = $1) AND ($2 IS NULL OR g.Packaging = $2) AND (g.Enabled OR NOT coalesce($4, false)))
    ORDER BY g.Name
$$;

-- The data layer passes the ID in GroupCode and the group code in Code.
CREATE FUNCTION rppsp_PRODUCT_GROUP_Details_Select(GroupCode uuid DEFAULT NULL, Code text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "GroupCode" text, "Name" text, "Produce" boolean, "RawMaterial" boolean, "Packaging" boolean,
               "SystemValue" boolean, "Enabled" boolean, "Export_Labour_ID" text, "Yield" numeric,
               "ExternalAccountingCode" text, "CommonDenominator" numeric, "CommonDenominatorUnit" uuid,
               "Temperature_Max" numeric, "Temperature_Min" numeric)
LANGUAGE sql AS $$
    SELECT g.ID, g.GroupCode, g.Name, g.Produce, g.RawMaterial, g.Packaging, g.SystemValue, g.Enabled, g.Export_Labour_ID,
           g.Yield, g.ExternalAccountingCode, g.CommonDenominator, g.CommonDenominatorUnit, g.Temperature_Max, g.Temperature_Min
    FROM tblPRODUCT_GROUP g WHERE g.ID = $1 OR ($1 IS NULL AND g.GroupCode = $2)
$$;

CREATE FUNCTION rppsp_PRODUCT_GROUP_Exists_Select(ProductGroupCode text)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    SELECT g.ID FROM tblPRODUCT_GROUP g WHERE g.GroupCode = $1
$$;

CREATE FUNCTION rppsp_PRODUCT_GROUP_Detail_Insert(ProductGroupCode text, Name text, Produce boolean, RawMaterial boolean,
        Packaging boolean, Enabled boolean, CommonDenominator numeric, Yield numeric, Export_Labour_ID text,
        ExternalAccountingCode text, CommonDenominatorUnit uuid DEFAULT NULL, Temperature_Max numeric DEFAULT NULL,
        Temperature_Min numeric DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging, Enabled, CommonDenominator, Yield,
                                  Export_Labour_ID, ExternalAccountingCode, CommonDenominatorUnit, Temperature_Max, Temperature_Min)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, coalesce($9, ''), coalesce($10, ''), $11, $12, $13) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCT_GROUP_Detail_Update(ID uuid, ProductGroupCode text, Name text, Produce boolean, RawMaterial boolean,
        Packaging boolean, Enabled boolean, CommonDenominator numeric, Yield numeric, Export_Labour_ID text,
        ExternalAccountingCode text, CommonDenominatorUnit uuid DEFAULT NULL, Temperature_Max numeric DEFAULT NULL,
        Temperature_Min numeric DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT_GROUP SET GroupCode = $2, Name = $3, Produce = $4, RawMaterial = $5, Packaging = $6, Enabled = $7,
        CommonDenominator = $8, Yield = $9, Export_Labour_ID = coalesce($10, ''), ExternalAccountingCode = coalesce($11, ''),
        CommonDenominatorUnit = $12, Temperature_Max = $13, Temperature_Min = $14
    WHERE tblPRODUCT_GROUP.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCT_GROUP_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCT_GROUP WHERE tblPRODUCT_GROUP.ID = $1
$$;

-- The product group a plot grows, and always the one named by AlwaysInlcude (068: the groups a
-- consignment line on a plot may take).
CREATE FUNCTION rppsp_PRODUCT_GROUP_Plot_List_Select(PlotId uuid, AlwaysInlcude uuid DEFAULT NULL,
    Enabled boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "GroupCode" text, "Name" text, "RawMaterial" boolean, "Packaging" boolean,
               "CommonDenominator" numeric, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT g.ID, g.GroupCode, g.Name, g.RawMaterial, g.Packaging, g.CommonDenominator, g.Enabled
    FROM tblPRODUCT_GROUP g
    WHERE g.ID = $2
       OR (g.ID = (SELECT p.ProductGroup FROM tblPLOT p WHERE p.ID = $1) AND (g.Enabled OR NOT coalesce($3, false)))
    ORDER BY g.Name
$$;
