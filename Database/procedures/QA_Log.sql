-- DalviTra.QA_Log, in its plainest form: a new entry, returning its ID.
CREATE FUNCTION rppsp_QA_LOG_Detail_Insert(ConsignmentDetailID uuid, Task text, Notes text, EnteredBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_LOG (ConsignmentDetailID, Task, Notes, EnteredBy)
    VALUES ($1, coalesce($2, ''), coalesce($3, ''), $4) RETURNING ID
$$;
