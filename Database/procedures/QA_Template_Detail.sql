-- DalviTra.QA_Template_Detail, in its plainest form: the enabled (or all) rows of a template in
-- their order, with the limits the check form judges answers by (only the rows answered on a
-- check when AnsweredOnCheck is given), one row, a new one, a change and a deletion.
CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_DETAIL_List(Enabled boolean, Header uuid, AnsweredOnCheck uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Data Type" text, "Mandatory" boolean, "Enabled" boolean,
               "Level of Check" text, "Decimal Places" integer, "Min Number" integer, "Max Number" integer,
               "Green Min Value" numeric, "Green Max Value" numeric, "Amber Min Value" numeric,
               "Amber Max Value" numeric, "Boolean Fails On" text, "Affects RAG Result" boolean, "Sort Order" integer)
LANGUAGE sql AS $$
    SELECT d.ID, d.Name, d.DataType, d.Mandatory, d.Enabled, d.LevelOfCheck, d.DecimalPlaces, d.MinNumber, d.MaxNumber,
           d.Status_GreenMinValue, d.Status_GreenMaxValue, d.Status_AmberMinValue, d.Status_AmberMaxValue,
           d.BooleanFailsOn, d.AffectsRAGResult, d.SortOrder
    FROM tblQA_CHECK_TEMPLATE_DETAIL d
    WHERE d.Header = $2 AND (d.Enabled OR NOT $1)
      AND ($3 IS NULL OR EXISTS (SELECT 1 FROM tblQA_PACKAGING_CHECK_DETAIL a WHERE a.Header = $3 AND a.Template = d.ID))
    ORDER BY d.SortOrder, d.Name
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_DETAIL_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Name" text, "DataType" text, "DecimalPlaces" integer, "Enabled" boolean,
               "Status_AmberMaxValue" numeric, "Status_AmberMinValue" numeric, "Status_GreenMaxValue" numeric,
               "Status_GreenMinValue" numeric, "AffectsRAGResult" boolean, "Mandatory" boolean, "MinNumber" integer,
               "MaxNumber" integer, "LevelOfCheck" text, "BooleanFailsOn" text, "SortOrder" integer)
LANGUAGE sql AS $$
    SELECT d.ID, d.Header, d.Name, d.DataType, d.DecimalPlaces, d.Enabled, d.Status_AmberMaxValue, d.Status_AmberMinValue,
           d.Status_GreenMaxValue, d.Status_GreenMinValue, d.AffectsRAGResult, d.Mandatory, d.MinNumber, d.MaxNumber,
           d.LevelOfCheck, d.BooleanFailsOn, d.SortOrder
    FROM tblQA_CHECK_TEMPLATE_DETAIL d WHERE d.ID = $1
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_DETAIL_Insert(Header uuid, Name text, DataType text, DecimalPlaces integer,
    LastModifiedBy uuid, Enabled boolean, Status_GreenMinValue numeric, Status_GreenMaxValue numeric,
    Status_AmberMinValue numeric, Status_AmberMaxValue numeric, AffectsRAGResult boolean, MinNumber integer,
    MaxNumber integer, BooleanFailsOn text DEFAULT '', SortOrder integer DEFAULT 0, Mandatory boolean DEFAULT false,
    LastModified timestamp DEFAULT NULL, LevelOfCheck text DEFAULT 'None')
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_CHECK_TEMPLATE_DETAIL (Header, Name, DataType, DecimalPlaces, LastModifiedBy, Enabled,
        Status_GreenMinValue, Status_GreenMaxValue, Status_AmberMinValue, Status_AmberMaxValue, AffectsRAGResult,
        MinNumber, MaxNumber, BooleanFailsOn, SortOrder, Mandatory, LastModified, LevelOfCheck)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, coalesce($14, ''), $15, $16, coalesce($17, now()),
        coalesce($18, 'None'))
    RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_DETAIL_Update(ID uuid, Header uuid, Name text, DataType text, DecimalPlaces integer,
    LastModifiedBy uuid, Enabled boolean, Status_GreenMinValue numeric, Status_GreenMaxValue numeric,
    Status_AmberMinValue numeric, Status_AmberMaxValue numeric, AffectsRAGResult boolean, MinNumber integer,
    MaxNumber integer, BooleanFailsOn text DEFAULT '', SortOrder integer DEFAULT 0, Mandatory boolean DEFAULT false,
    LastModified timestamp DEFAULT NULL, LevelOfCheck text DEFAULT 'None')
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_CHECK_TEMPLATE_DETAIL
    SET Header = $2, Name = $3, DataType = $4, DecimalPlaces = $5, LastModifiedBy = $6, Enabled = $7,
        Status_GreenMinValue = $8, Status_GreenMaxValue = $9, Status_AmberMinValue = $10, Status_AmberMaxValue = $11,
        AffectsRAGResult = $12, MinNumber = $13, MaxNumber = $14, BooleanFailsOn = coalesce($15, ''), SortOrder = $16,
        Mandatory = $17, LastModified = coalesce($18, now()), LevelOfCheck = coalesce($19, 'None')
    WHERE ID = $1
    RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_TEMPLATE_DETAIL_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_CHECK_TEMPLATE_DETAIL WHERE ID = $1
$$;
