-- By ID, or by report and setting name.
CREATE FUNCTION rppsp_SETTINGS_REPORTS_Detail_Select(ID uuid DEFAULT NULL, Report text DEFAULT NULL, Setting text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Report" text, "Setting" text, "Value" text, "HasBinary" boolean, "Binary" bytea,
               "ModifiedBy" uuid, "ModifiedDate" timestamp)
LANGUAGE sql AS $$
    SELECT s.ID, s.Report, s.Setting, s.Value, s.HasBinary, s."Binary", s.ModifiedBy, s.ModifiedDate
    FROM tblSETTINGS_REPORTS s
    WHERE ($1 IS NULL OR s.ID = $1) AND ($2 IS NULL OR s.Report = $2) AND ($3 IS NULL OR s.Setting = $3)
$$;

-- Writes a setting's value (and binary, cleared when null) by its ID.
CREATE FUNCTION rppsp_SETTINGS_REPORTS_Detail_Update(ID uuid, Value text, ModifiedBy uuid, "binary" bytea DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    UPDATE tblSETTINGS_REPORTS SET Value = coalesce($2, ''), ModifiedBy = $3, "Binary" = $4, HasBinary = $4 IS NOT NULL,
        ModifiedDate = now()
    WHERE tblSETTINGS_REPORTS.ID = $1
$$;
