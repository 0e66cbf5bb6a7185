CREATE FUNCTION rppsp_LOGS_Exception_Insert("user" uuid, Message text, Application text, StackTrace text)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblLOGS_EXCEPTIONS ("user", Message, Application, StackTrace) VALUES ($1, $2, $3, $4)
$$;

CREATE FUNCTION rppsp_LOGS_Generic_Insert(LoggedBy uuid, Application text, ShortMessage text, Message text)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblLOGS_GENERIC (LoggedBy, Application, ShortMessage, Message) VALUES ($1, $2, $3, $4)
$$;
