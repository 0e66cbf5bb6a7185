-- DalviTra.QA_Product_Attribute, in its plainest form: a product's QA attributes (the finished or
-- the raw-material ones when DespatchableCheckType is given), one attribute, and a new one.
CREATE FUNCTION rppsp_QA_ATTRIBUTES_List_Select(Enabled boolean, ProductID uuid, DespatchableCheckType boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Data Type" text, "Mandatory" boolean, "Despatchable" boolean,
               "Sort Order" integer, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT a.ID, a.Name, a.DataType, a.Mandatory, a.DespatchableCheckType, a.SortOrder, a.Enabled
    FROM tblQA_ATTRIBUTES a
    WHERE a.Product = $2 AND (a.Enabled OR NOT $1) AND ($3 IS NULL OR a.DespatchableCheckType = $3)
    ORDER BY a.SortOrder, a.Name
$$;

CREATE FUNCTION rppsp_QA_ATTRIBUTE_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Product" uuid, "DataType" text, "DecimalPlaces" integer, "Enabled" boolean,
               "LastModifiedBy" uuid, "LastModified" timestamp, "Status_GreenMinValue" numeric,
               "Status_GreenMaxValue" numeric, "Status_AmberMinValue" numeric, "Status_AmberMaxValue" numeric,
               "Mandatory" boolean, "AffectsRAGResult" boolean, "MinNumber" integer, "MaxNumber" integer,
               "BooleanFailsOn" text, "DespatchableCheckType" boolean, "SortOrder" integer, "LevelOfCheck" text,
               "BooleanFailstoRed" boolean)
LANGUAGE sql AS $$
    SELECT a.ID, a.Name, a.Product, a.DataType, a.DecimalPlaces, a.Enabled, a.LastModifiedBy, a.LastModified,
           a.Status_GreenMinValue, a.Status_GreenMaxValue, a.Status_AmberMinValue, a.Status_AmberMaxValue, a.Mandatory,
           a.AffectsRAGResult, a.MinNumber, a.MaxNumber, a.BooleanFailsOn, a.DespatchableCheckType, a.SortOrder,
           a.LevelOfCheck, a.BooleanFailsToRed
    FROM tblQA_ATTRIBUTES a WHERE a.ID = $1
$$;

CREATE FUNCTION rppsp_QA_ATTRIBUTE_Detail_Insert(Product uuid, Name text, DataType text, LastModifiedBy uuid, Enabled boolean,
        DecimalPlaces integer, StatusGreenMinValue numeric, StatusGreenMaxValue numeric, StatusAmberMinValue numeric,
        StatusAmberMaxValue numeric, Mandatory boolean, AffectsRAGResult boolean, MinNumber integer, MaxNumber integer,
        BooleanFailsRAGOn text, DespatchableTypeCheck boolean, SortOrder integer, LevelOfCheck text, BooleanFailsToRed boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_ATTRIBUTES (Product, Name, DataType, LastModifiedBy, Enabled, DecimalPlaces, Status_GreenMinValue,
        Status_GreenMaxValue, Status_AmberMinValue, Status_AmberMaxValue, Mandatory, AffectsRAGResult, MinNumber, MaxNumber,
        BooleanFailsOn, DespatchableCheckType, SortOrder, LevelOfCheck, BooleanFailsToRed)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, coalesce($15, ''), $16, $17, coalesce($18, ''), $19)
    RETURNING ID
$$;
