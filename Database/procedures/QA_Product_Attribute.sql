-- DalviTra.QA_Product_Attribute, in its plainest form: a product's QA attributes (the finished or
-- the raw-material ones when DespatchableCheckType is given), one attribute, a new one, a change,
-- a deletion, and the products (raw or finished, of one group or all) attributes can be copied to.
-- The list carries the limits a QA check (067) judges its answers by, and the columns a
-- specification made from the attributes (060) reads.
CREATE FUNCTION rppsp_QA_ATTRIBUTES_List_Select(Enabled boolean, ProductID uuid, DespatchableCheckType boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Data Type" text, "Mandatory" boolean, "Finished Product Check" boolean,
               "Sort Order" integer, "Enabled" boolean, "Level of Check" text, "Decimal Places" integer,
               "Min Number" integer, "Max Number" integer, "Green Min Value" numeric, "Green Max Value" numeric,
               "Amber Min Value" numeric, "Amber Max Value" numeric, "Boolean Fails On" text,
               "Boolean Fails To Red" boolean, "Affects RAG Result" boolean, "Product" uuid)
LANGUAGE sql AS $$
    SELECT a.ID, a.Name, a.DataType, a.Mandatory, a.DespatchableCheckType, a.SortOrder, a.Enabled, a.LevelOfCheck,
           a.DecimalPlaces, a.MinNumber, a.MaxNumber, a.Status_GreenMinValue, a.Status_GreenMaxValue,
           a.Status_AmberMinValue, a.Status_AmberMaxValue, a.BooleanFailsOn, a.BooleanFailsToRed, a.AffectsRAGResult,
           a.Product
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

CREATE FUNCTION rppsp_QA_ATTRIBUTE_Detail_Update(ID uuid, Name text, DataType text, LastModifiedBy uuid, Enabled boolean,
        DecimalPlaces integer, StatusGreenMinValue numeric, StatusGreenMaxValue numeric, StatusAmberMinValue numeric,
        StatusAmberMaxValue numeric, Mandatory boolean, AffectsRAGResult boolean, MinNumber integer, MaxNumber integer,
        BooleanFailsRAGOn text, DespatchableTypeCheck boolean, SortOrder integer, LevelOfCheck text, BooleanFailsToRed boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_ATTRIBUTES SET Name = $2, DataType = $3, LastModifiedBy = $4, Enabled = $5, DecimalPlaces = $6,
        Status_GreenMinValue = $7, Status_GreenMaxValue = $8, Status_AmberMinValue = $9, Status_AmberMaxValue = $10,
        Mandatory = $11, AffectsRAGResult = $12, MinNumber = $13, MaxNumber = $14, BooleanFailsOn = coalesce($15, ''),
        DespatchableCheckType = $16, SortOrder = $17, LevelOfCheck = coalesce($18, ''), BooleanFailsToRed = $19,
        LastModified = now()
    WHERE tblQA_ATTRIBUTES.ID = $1
    RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_ATTRIBUTE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_ATTRIBUTES WHERE tblQA_ATTRIBUTES.ID = $1
$$;

CREATE FUNCTION rppsp_QA_ATTRIBUTES_NON_PRODUCTS_List(Enabled boolean, RawMaterial boolean, FinishedMaterial boolean,
        ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Code" text, "Name" text, "Group" text)
LANGUAGE sql AS $$
    SELECT p.ID, p.ProductCode, p.Name, g.Name
    FROM tblPRODUCT p JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    WHERE (p.Enabled OR NOT $1) AND ((p.RawMaterial AND $2) OR (p.Finished AND $3))
      AND ($4 IS NULL OR p.ProductGroup = $4)
    ORDER BY p.ProductCode
$$;
