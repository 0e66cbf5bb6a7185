-- A null Enabled lists all; Enabled true lists only enabled; a null FacilityCheck lists both kinds.
CREATE FUNCTION rppsp_QA_CHECK_TYPES_List_Select(Enabled boolean DEFAULT NULL, FacilityCheck boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Facility Check" boolean, "Map Check" boolean, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.FacilityCheck, t.MapCheck, t.Enabled FROM tblQA_CHECK_TYPES t
    WHERE ($1 IS NULL OR NOT $1 OR t.Enabled) AND ($2 IS NULL OR t.FacilityCheck = $2)
    ORDER BY t.Name
$$;

CREATE FUNCTION rppsp_QA_CHECK_TYPE_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean, "FacilityCheck" boolean, "ValueColumnHeaderText" text,
               "Value2ColumnHeaderText" text, "Value3ColumnHeaderText" text, "Value4ColumnHeaderText" text,
               "Value5ColumnHeaderText" text, "Value6ColumnHeaderText" text, "Footer" text, "Header" text,
               "MapCheck" boolean, "MapCheckFile" bytea)
LANGUAGE sql AS $$
    SELECT t.ID, t.Name, t.Enabled, t.FacilityCheck, t.ValueColumnHeaderText, t.Value2ColumnHeaderText,
        t.Value3ColumnHeaderText, t.Value4ColumnHeaderText, t.Value5ColumnHeaderText, t.Value6ColumnHeaderText,
        t.Footer, t.Header, t.MapCheck, t.MapCheckFile
    FROM tblQA_CHECK_TYPES t WHERE t.ID = $1
$$;

CREATE FUNCTION rppsp_QA_CHECK_TYPE_Detail_Insert(Name text, Enabled boolean, FacilityCheck boolean,
    ValueColumnHeaderText text DEFAULT NULL, Value2ColumnHeaderText text DEFAULT NULL, Value3ColumnHeaderText text DEFAULT NULL,
    Value4ColumnHeaderText text DEFAULT NULL, Value5ColumnHeaderText text DEFAULT NULL, Value6ColumnHeaderText text DEFAULT NULL,
    Footer text DEFAULT NULL, Header text DEFAULT NULL, MapCheck boolean DEFAULT false, MapCheckFile bytea DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_CHECK_TYPES (Name, Enabled, FacilityCheck, ValueColumnHeaderText, Value2ColumnHeaderText,
        Value3ColumnHeaderText, Value4ColumnHeaderText, Value5ColumnHeaderText, Value6ColumnHeaderText, Footer, Header,
        MapCheck, MapCheckFile)
    VALUES ($1, $2, $3, coalesce($4, ''), $5, $6, $7, $8, $9, $10, $11, coalesce($12, false), $13) RETURNING ID
$$;

-- With no @MapCheckFile (the map cleared or the map check unticked) the stored map goes.
CREATE FUNCTION rppsp_QA_CHECK_TYPE_Detail_Update(ID uuid, Name text, Enabled boolean, FacilityCheck boolean,
    ValueColumnHeaderText text DEFAULT NULL, Value2ColumnHeaderText text DEFAULT NULL, Value3ColumnHeaderText text DEFAULT NULL,
    Value4ColumnHeaderText text DEFAULT NULL, Value5ColumnHeaderText text DEFAULT NULL, Value6ColumnHeaderText text DEFAULT NULL,
    Footer text DEFAULT NULL, Header text DEFAULT NULL, MapCheck boolean DEFAULT false, MapCheckFile bytea DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_CHECK_TYPES SET Name = $2, Enabled = $3, FacilityCheck = $4, ValueColumnHeaderText = coalesce($5, ''),
        Value2ColumnHeaderText = $6, Value3ColumnHeaderText = $7, Value4ColumnHeaderText = $8,
        Value5ColumnHeaderText = $9, Value6ColumnHeaderText = $10, Footer = $11, Header = $12,
        MapCheck = coalesce($13, false), MapCheckFile = $14, LastModified = now()
    WHERE tblQA_CHECK_TYPES.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_CHECK_TYPES_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_CHECK_TYPES WHERE tblQA_CHECK_TYPES.ID = $1
$$;
