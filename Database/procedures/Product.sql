-- DalviTra.Product. The list filters: Enabled (NULL any state), the product types (no filter when
-- both are NULL, else raw materials and/or finished products as asked), produce only, the mixed
-- product WELTERA_MIXED left out when IncludeMixed is false, the group; AlwaysInclude is listed
-- whatever the filters say. Customer is taken but narrows nothing. QA ages are stored in hours
-- and listed in days unless the setting QA_Age_IsHours is true; not set (-1) lists as empty. Each
-- row ends with its group's ID (068's tray scan filters the products by it).
CREATE FUNCTION rppsp_PRODUCT_List_Select(Enabled boolean DEFAULT NULL, CustomerEncryptionKey text DEFAULT NULL,
        RAWProducts boolean DEFAULT NULL, FinishedProducts boolean DEFAULT NULL, ProduceOnly boolean DEFAULT NULL,
        IncludeMixed boolean DEFAULT true, ProductGroup uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
        AlwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Group" text, "Unit" numeric, "U.O.M" text,
               "Preferred Customer" text, "Raw Material" boolean, "Finished Goods" boolean, "Produce" boolean,
               "Pallet" text, "Tray" text, "Default Trays Per Pallet" integer, "UnitsInTray" integer,
               "QA Re-Test Days" integer, "Old Stock Days" integer, "Accounting Code" text, "Vat Code" text,
               "Enabled" boolean, "ProductGroup" uuid)
LANGUAGE sql AS $$
    WITH h AS (SELECT coalesce((SELECT lower(Value) IN ('true', '1') FROM tblSETTINGS WHERE Setting = 'QA_Age_IsHours'), false) AS Hours)
    SELECT p.ID, p.ProductCode, p.Name, g.Name, p.Units, u.Name, c.Name, p.RawMaterial, p.Finished, p.Produce,
           pt.Name, tt.Code, p.DefaultTraysPerPallet, p.UnitsInTray,
           CASE WHEN p.QARetestDays < 0 THEN NULL WHEN h.Hours THEN p.QARetestDays ELSE round(p.QARetestDays / 24.0)::integer END,
           CASE WHEN p.OldStockDays < 0 THEN NULL WHEN h.Hours THEN p.OldStockDays ELSE round(p.OldStockDays / 24.0)::integer END,
           p.AccountingCode, v.Code, p.Enabled, p.ProductGroup
    FROM tblPRODUCT p CROSS JOIN h
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    LEFT JOIN tblCUSTOMER c ON c.ID = p.PreferredCustomer
    LEFT JOIN tblPALLET_TYPE pt ON pt.ID = p.PalletType
    LEFT JOIN tblTRAY_TYPE tt ON tt.ID = p.TrayType
    LEFT JOIN tblVAT v ON v.ID = p.DefaultVatCode
    WHERE p.ID = $9
       OR (($1 IS NULL OR p.Enabled = $1)
           AND (($3 IS NULL AND $4 IS NULL) OR ($3 AND p.RawMaterial) OR ($4 AND p.Finished))
           AND (NOT coalesce($5, false) OR p.Produce)
           AND (coalesce($6, true) OR p.ProductCode <> 'WELTERA_MIXED')
           AND ($7 IS NULL OR p.ProductGroup = $7))
    ORDER BY p.Name
$$;

-- The produce products of a group (all groups when NULL) with their standard costing rates per tray
-- (the rate columns under the names Standard Costs Maintenance (012) edits them by).
CREATE FUNCTION rppsp_PRODUCT_STANDARD_COSTS_List_Select(ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Unit" numeric, "U.O.M" text, "Preferred Customer" text,
               "Overhead Tray Rate" numeric, "Transport Tray Rate" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, p.Units, u.Name, c.Name, p.Costing_Overhead_Rate_Tray, p.Costing_Transport_Rate_Tray
    FROM tblPRODUCT p
    LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    LEFT JOIN tblCUSTOMER c ON c.ID = p.PreferredCustomer
    WHERE p.Produce AND p.Enabled AND ($1 IS NULL OR p.ProductGroup = $1)
    ORDER BY p.ProductCode
$$;

-- Standard Costs Maintenance (012): only the two costing rates per tray, and who changed them.
CREATE FUNCTION rppsp_PRODUCT_STANDARD_COSTS_DETAIL_Update(ID uuid, Overhead numeric, Transport numeric, LastModifiedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT SET Costing_Overhead_Rate_Tray = $2, Costing_Transport_Rate_Tray = $3, LastModifiedBy = $4,
        LastModified = now()
    WHERE tblPRODUCT.ID = $1 RETURNING ID
$$;

-- One product, by ID, else by code, else by external code. The data layer casts the unit of
-- measure and the external code straight, so they are never NULL here.
CREATE FUNCTION rppsp_PRODUCT_Detail_Select(ProductID uuid DEFAULT NULL, Code text DEFAULT NULL, ExternalCode text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "ProductCode" text, "Name" text, "Enabled" boolean, "Group" uuid, "Units" numeric,
               "UnitOfMeasure" uuid, "RawMaterial" boolean, "Finished" boolean, "Produce" boolean,
               "DefaultTraysPerpallet" integer, "AccountingCode" text, "UnitsInTray" integer, "QARetestDays" integer,
               "OldStockDays" integer, "BOMPercentage" boolean, "DefaultTrayWeight" numeric, "NominalCode" text,
               "BelbevikCode" text, "Costing_Overhead_Rate_Tray" numeric, "Costing_Transport_Rate_Tray" numeric,
               "Grading_Last_Yield" numeric, "ExternalCode" text, "WarnBeforeUsingOnTS" boolean, "ShortName" text,
               "ExportStock" boolean, "PreferredCustomer" uuid, "PalletType" uuid, "TrayType" uuid,
               "DefaultVatCode" uuid, "Specification" uuid, "DefaultColdStore" uuid, "BinProduct" boolean,
               "BulkProduct" boolean, "Tag" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, p.Enabled, p.ProductGroup, p.Units,
           coalesce(p.UnitOfMeasure, '00000000-0000-0000-0000-000000000000'), p.RawMaterial, p.Finished, p.Produce,
           p.DefaultTraysPerPallet, p.AccountingCode, p.UnitsInTray, p.QARetestDays, p.OldStockDays, p.BOMPercentage,
           p.DefaultTrayWeight, p.NominalCode, p.BelbevikCode, p.Costing_Overhead_Rate_Tray, p.Costing_Transport_Rate_Tray,
           p.Grading_Last_Yield, p.ExternalCode, p.WarnBeforeUsingOnTS, p.ShortName, p.ExportStock, p.PreferredCustomer,
           p.PalletType, p.TrayType, p.DefaultVatCode, p.Specification, p.DefaultColdStore, p.BinProduct, p.BulkProduct, p.Tag
    FROM tblPRODUCT p
    WHERE p.ID = $1 OR ($1 IS NULL AND ((p.ProductCode = $2) OR ($2 IS NULL AND p.ExternalCode = $3)))
$$;

CREATE FUNCTION rppsp_PRODUCT_Detail_Insert(ProductCode text, Name text, Enabled boolean, "group" uuid, Unit numeric,
        UnitOfMeasure uuid, RawMaterial boolean, Finished boolean, Produce boolean, LastModifiedBy uuid,
        AccountingCode text, DefaultTraysPerPallet integer, UnitsInTray numeric, QARetestDays integer,
        OldStockDays integer, BOMPercentage boolean, DefaultTrayWeight numeric, NominalCode text, BelbevikCode text,
        Costing_Overhead_Rate_Tray numeric, Costing_Transport_Rate_Tray numeric, Grading_Last_Yield numeric,
        ExternalCode text, WarnBeforeUsingOnTS boolean, Tag text, ShortName text, ExportStock boolean,
        PreferredCustomer uuid, PalletType uuid, TrayType uuid, VatCode uuid, Specification uuid,
        BinProduct boolean, BulkProduct boolean, DefaultColdStore uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT (ProductCode, Name, Enabled, ProductGroup, Units, UnitOfMeasure, RawMaterial, Finished, Produce,
        LastModifiedBy, AccountingCode, DefaultTraysPerPallet, UnitsInTray, QARetestDays, OldStockDays, BOMPercentage,
        DefaultTrayWeight, NominalCode, BelbevikCode, Costing_Overhead_Rate_Tray, Costing_Transport_Rate_Tray,
        Grading_Last_Yield, ExternalCode, WarnBeforeUsingOnTS, Tag, ShortName, ExportStock, PreferredCustomer,
        PalletType, TrayType, DefaultVatCode, Specification, BinProduct, BulkProduct, DefaultColdStore)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, coalesce($11, ''), $12, $13, $14, $15, $16, $17, coalesce($18, ''),
        coalesce($19, ''), $20, $21, $22, coalesce($23, ''), $24, $25, coalesce($26, ''), $27, $28, $29, $30, $31, $32,
        $33, $34, $35)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCT_Detail_Update(ID uuid, ProductCode text, Name text, Enabled boolean, "group" uuid, Unit numeric,
        UnitOfMeasure uuid, RawMaterial boolean, Finished boolean, Produce boolean, LastModifiedBy uuid,
        AccountingCode text, DefaultTraysPerPallet integer, UnitsInTray numeric, QARetestDays integer,
        OldStockDays integer, BOMPercentage boolean, DefaultTrayWeight numeric, NominalCode text, BelbevikCode text,
        Costing_Overhead_Rate_Tray numeric, Costing_Transport_Rate_Tray numeric, Grading_Last_Yield numeric,
        ExternalCode text, WarnBeforeUsingOnTS boolean, Tag text, ShortName text, ExportStock boolean,
        PreferredCustomer uuid, PalletType uuid, TrayType uuid, VatCode uuid, Specification uuid,
        BinProduct boolean, BulkProduct boolean, DefaultColdStore uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT SET ProductCode = $2, Name = $3, Enabled = $4, ProductGroup = $5, Units = $6, UnitOfMeasure = $7,
        RawMaterial = $8, Finished = $9, Produce = $10, LastModifiedBy = $11, AccountingCode = coalesce($12, ''),
        DefaultTraysPerPallet = $13, UnitsInTray = $14, QARetestDays = $15, OldStockDays = $16, BOMPercentage = $17,
        DefaultTrayWeight = $18, NominalCode = coalesce($19, ''), BelbevikCode = coalesce($20, ''),
        Costing_Overhead_Rate_Tray = $21, Costing_Transport_Rate_Tray = $22, Grading_Last_Yield = $23,
        ExternalCode = coalesce($24, ''), WarnBeforeUsingOnTS = $25, Tag = $26, ShortName = coalesce($27, ''),
        ExportStock = $28, PreferredCustomer = $29, PalletType = $30, TrayType = $31, DefaultVatCode = $32,
        Specification = $33, BinProduct = $34, BulkProduct = $35, DefaultColdStore = $36, LastModified = now()
    WHERE tblPRODUCT.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCT_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCT WHERE tblPRODUCT.ID = $1
$$;

-- The products a customer can be given (Customer Maintenance's product list, 035): the enabled
-- finished produce.
CREATE FUNCTION rppsp_PRODUCT_FOR_CUSTOMER_USE_List_Select()
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Unit" numeric, "U.O.M" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, p.Units, u.Name
    FROM tblPRODUCT p LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    WHERE p.Enabled AND p.Produce AND p.Finished
    ORDER BY p.Name
$$;

-- The tags given to products (the stock reports' tag filter, 023), each once.
CREATE FUNCTION rppsp_PRODUCT_TAG_List_Select()
RETURNS TABLE ("Tag" text)
LANGUAGE sql AS $$
    SELECT DISTINCT p.Tag FROM tblPRODUCT p WHERE coalesce(p.Tag, '') <> '' ORDER BY p.Tag
$$;
