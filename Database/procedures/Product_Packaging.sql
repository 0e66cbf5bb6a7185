-- DalviTra.Product_Packaging: the packaging products, kept in tblPRODUCT as products that are not
-- produce. The list gives the enabled or the disabled ones, only those of a LABEL(S) group when
-- Label is true, and only DiscreteProductID when it is given.
CREATE FUNCTION rppsp_PRODUCTS_PACKAGING_List_Select(Enabled boolean, Label boolean DEFAULT false, DiscreteProductID uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Product" text, "Group" text, "Units" numeric, "U.O.M" text,
               "Unit Price Ex VAT" numeric, "VAT" text, "Lead Days" integer, "Amber Warning" integer,
               "Red Warning" integer, "Waste %" integer)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, g.Name, p.Units, u.Name, p.UnitPriceExVat, v.Code, p.LeadTimeDays,
           p.AmberWarningLevel, p.RedWarningLevel, p.DefaultWastePercentage
    FROM tblPRODUCT p
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    LEFT JOIN tblVAT v ON v.ID = p.DefaultVatCode
    WHERE NOT p.Produce AND p.Enabled = $1
      AND (NOT coalesce($2, false) OR upper(trim(g.Name)) IN ('LABEL', 'LABELS', 'LABEL(S)'))
      AND ($3 IS NULL OR p.ID = $3)
    ORDER BY p.Name
$$;

-- The data layer casts the group, last modifier and VAT code straight, so they are never NULL.
CREATE FUNCTION rppsp_PRODUCTS_PACKAGING_Details_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "ProductCode" text, "Name" text, "Group" uuid, "Units" numeric, "LastModifiedBy" uuid,
               "UnitPriceExVat" numeric, "Enabled" boolean, "DefaultVatCode" uuid, "LeadTimeDays" integer,
               "AmberWarningLevel" integer, "RedWarningLevel" integer, "DefaultWastePercentage" integer,
               "QACheckTemplate" uuid, "QACheckTemplate_Usage" uuid, "QACheckTemplate_Allocation" uuid,
               "UnitOfMeasure" uuid, "Type" uuid)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, p.ProductGroup, p.Units, p.LastModifiedBy, p.UnitPriceExVat, p.Enabled,
           coalesce(p.DefaultVatCode, '00000000-0000-0000-0000-000000000000'), p.LeadTimeDays, p.AmberWarningLevel,
           p.RedWarningLevel, p.DefaultWastePercentage, p.QACheckTemplate, p.QACheckTemplate_Usage,
           p.QACheckTemplate_Allocation, p.UnitOfMeasure, p.Type
    FROM tblPRODUCT p WHERE p.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCTS_PACKAGING_Detail_Insert(ProductCode text, Name text, "group" uuid, Units numeric,
        LeadTimeDays integer, AmberWarningLevel integer, RedWarningLevel integer, UnitOfMeasure uuid, Enabled boolean,
        LastModifiedBy uuid, UnitPriceExVat numeric, DefaultVatCode uuid, QACheckTemplate uuid,
        QACheckTemplate_Usage uuid, QACheckTemplate_Allocation uuid, DefaultWastePercentage integer, Type uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT (Produce, ProductCode, Name, ProductGroup, Units, LeadTimeDays, AmberWarningLevel, RedWarningLevel,
        UnitOfMeasure, Enabled, LastModifiedBy, UnitPriceExVat, DefaultVatCode, QACheckTemplate, QACheckTemplate_Usage,
        QACheckTemplate_Allocation, DefaultWastePercentage, Type)
    VALUES (false, $1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTS_PACKAGING_Detail_Update(ID uuid, ProductCode text, Name text, "group" uuid, Units numeric,
        LeadTimeDays integer, AmberWarningLevel integer, RedWarningLevel integer, UnitOfMeasure uuid, Enabled boolean,
        LastModifiedBy uuid, UnitPriceExVat numeric, DefaultVatCode uuid, QACheckTemplate uuid,
        QACheckTemplate_Usage uuid, QACheckTemplate_Allocation uuid, DefaultWastePercentage integer, Type uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPRODUCT SET ProductCode = $2, Name = $3, ProductGroup = $4, Units = $5, LeadTimeDays = $6,
        AmberWarningLevel = $7, RedWarningLevel = $8, UnitOfMeasure = $9, Enabled = $10, LastModifiedBy = $11,
        UnitPriceExVat = $12, DefaultVatCode = $13, QACheckTemplate = $14, QACheckTemplate_Usage = $15,
        QACheckTemplate_Allocation = $16, DefaultWastePercentage = $17, Type = $18, LastModified = now()
    WHERE tblPRODUCT.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTS_PACKAGING_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCT WHERE tblPRODUCT.ID = $1
$$;

-- The enabled (or disabled) packaging products of one group, for the bill of materials' packaging lines.
CREATE FUNCTION rppsp_PRODUCTS_PACKAGING_BYGROUP_List_Select(Enabled boolean, ProductGroup uuid)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Units" numeric, "U.O.M" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, p.Units, u.Name
    FROM tblPRODUCT p LEFT JOIN tblPRODUCT_UOM u ON u.ID = p.UnitOfMeasure
    WHERE NOT p.Produce AND p.Enabled = $1 AND p.ProductGroup = $2
    ORDER BY p.Name
$$;
