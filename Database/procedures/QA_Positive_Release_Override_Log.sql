-- DalviTra.QA_Positive_Release_Override_Log: a new entry; its ID comes back as NewID.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_OVERRIDE_LOG_Insert(DespatchDetailID uuid, EnteredBy uuid, Notes text)
RETURNS TABLE ("NewID" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblQA_POSITIVE_RELEASE_OVERRIDE_LOG (DespatchDetailID, EnteredBy, Notes) VALUES ($1, $2, coalesce($3, ''))
    RETURNING ID
$$;
