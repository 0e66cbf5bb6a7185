-- DalviTra.QA_Positive_Release_KeyCheck: list, select, insert, update and delete of key checks.
-- List: Enabled true shows the enabled checks only, false shows them all.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_KEYCHECK_List(Enabled boolean)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT k.ID, k.Name, k.Enabled FROM tblQA_POSITIVE_RELEASE_KEYCHECKS k
    WHERE k.Enabled OR NOT $1
    ORDER BY k.Name
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT k.ID, k.Name, k.Enabled FROM tblQA_POSITIVE_RELEASE_KEYCHECKS k WHERE k.ID = $1
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Insert(Name text, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_POSITIVE_RELEASE_KEYCHECKS (Name, Enabled) VALUES ($1, $2) RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Update(ID uuid, Name text, Enabled boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_POSITIVE_RELEASE_KEYCHECKS SET Name = $2, Enabled = $3
    WHERE tblQA_POSITIVE_RELEASE_KEYCHECKS.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_POSITIVE_RELEASE_KEYCHECKS WHERE tblQA_POSITIVE_RELEASE_KEYCHECKS.ID = $1
$$;
