CREATE FUNCTION rppsp_SETTINGS_Detail_Select(Setting text, EncryptionKey text DEFAULT NULL, NeedsDecryption boolean DEFAULT false)
RETURNS TABLE ("Value" text) LANGUAGE sql AS $$
    SELECT Value FROM tblSETTINGS WHERE tblSETTINGS.Setting = $1
$$;
