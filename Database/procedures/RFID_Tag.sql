-- RFID tags: what the clocking terminal (052) calls. 063_RFIDTagMaintenance owns this file.
-- A tag by its ID, its value or its person (any one that is given matches).
CREATE FUNCTION rppsp_RFID_Tag_Select(ID uuid DEFAULT NULL, Value text DEFAULT NULL, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Value" text, "LastModified" timestamp, "LastModifiedBy" uuid, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Person, t.Value, t.LastModified, t.LastModifiedBy, t.Enabled
    FROM tblRFID_TAG t WHERE t.ID = $1 OR t.Value = $2 OR t.Person = $3
$$;
