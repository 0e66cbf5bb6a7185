-- DalviTra.Logs_ExternalData: a new entry; its ID comes back as the scalar.
CREATE FUNCTION rppsp_Logs_ExternalData_Insert(Data text, EnteredBy uuid, Application text, AdditionalInfo text)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLOGS_EXTERNALDATA (Data, EnteredBy, Application, AdditionalInfo) VALUES ($1, $2, $3, $4)
    RETURNING ID
$$;
