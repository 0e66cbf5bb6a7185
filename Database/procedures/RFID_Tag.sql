-- RFID tags: what the clocking terminal (052) and the tag maintenance screens (063) call.
-- 063_RFIDTagMaintenance owns this file.
-- A tag by its ID, its value or its person (any one that is given matches).
CREATE FUNCTION rppsp_RFID_Tag_Select(ID uuid DEFAULT NULL, Value text DEFAULT NULL, Person uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Value" text, "LastModified" timestamp, "LastModifiedBy" uuid, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Person, t.Value, t.LastModified, t.LastModifiedBy, t.Enabled
    FROM tblRFID_TAG t WHERE t.ID = $1 OR t.Value = $2 OR t.Person = $3
$$;

-- The tags with the name of the person each is given to; Enabled null lists them all.
CREATE FUNCTION rppsp_RFID_Tag_List(Enabled boolean DEFAULT NULL, EncryptionKey text DEFAULT NULL,
    PeopleEncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Value" text, "Person" text, "Enabled" boolean, "Last Modified" timestamp,
               "Last Modified By" text)
LANGUAGE sql AS $$
    SELECT t.ID, t.Value, coalesce(p.FirstName || ' ' || p.Surname, ''), t.Enabled, t.LastModified,
           coalesce(u.Name, '')
    FROM tblRFID_TAG t
    LEFT JOIN tblPEOPLE p ON p.ID = t.Person
    LEFT JOIN tblUSERS u ON u.ID = t.LastModifiedBy
    WHERE $1 IS NULL OR t.Enabled = $1
    ORDER BY t.Value
$$;

CREATE FUNCTION rppsp_RFID_Tag_Insert(Person uuid, Value text, LastModifiedBy uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    INSERT INTO tblRFID_TAG (Person, Value, LastModifiedBy, Enabled) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_RFID_Tag_Update(ID uuid, Person uuid, Value text, LastModifiedBy uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    UPDATE tblRFID_TAG SET Person = $2, Value = $3, LastModifiedBy = $4, Enabled = $5, LastModified = now()
    WHERE tblRFID_TAG.ID = $1 RETURNING ID
$$;
