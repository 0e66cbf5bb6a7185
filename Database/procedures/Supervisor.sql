-- DalviTra.Supervisor, in its plainest form: one supervisor override written to the log.
CREATE FUNCTION rppsp_OVERRIDE_LOG_Insert(LoggedBy uuid, Program text, Process text, Event text, Reason text)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblOVERRIDE_LOG (LoggedBy, Program, Process, Event, Reason) VALUES ($1, $2, $3, $4, $5)
$$;
