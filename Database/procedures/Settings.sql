CREATE FUNCTION rppsp_SETTINGS_Detail_Select(Setting text, EncryptionKey text DEFAULT NULL, NeedsDecryption boolean DEFAULT false)
RETURNS TABLE ("Value" text) LANGUAGE sql AS $$
    SELECT Value FROM tblSETTINGS WHERE tblSETTINGS.Setting = $1
$$;

-- Sets a setting, adding it when it is not there yet.
CREATE FUNCTION rppsp_SETTINGS_Detail_Update(Setting text, Value text, EncryptionKey text DEFAULT NULL, NeedsEncrpytion boolean DEFAULT false)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblSETTINGS (Setting, Value) VALUES ($1, coalesce($2, ''))
    ON CONFLICT (Setting) DO UPDATE SET Value = EXCLUDED.Value
$$;
