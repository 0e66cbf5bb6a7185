CREATE FUNCTION rppsp_LOGS_Exception_Insert("user" uuid, Message text, Application text, StackTrace text)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblLOGS_EXCEPTIONS ("user", Message, Application, StackTrace) VALUES ($1, $2, $3, $4)
$$;
