-- DalviTra.QA_Positive_Release_Detail_Keycheck: the key-check answers of a release, and a new one.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_KEYCHECKS_Select(HeaderID uuid)
RETURNS TABLE ("ID" uuid, "KeyCheck" uuid, "Name" text, "Result" boolean, "Comment" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.KeyCheck, k.Name, d.Result, d.Comment
    FROM tblQA_POSITIVE_RELEASE_DETAIL_KEYCHECKS d JOIN tblQA_POSITIVE_RELEASE_KEYCHECKS k ON k.ID = d.KeyCheck
    WHERE d.HeaderID = $1 ORDER BY k.Name
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_KEYCHECKS_Insert(HeaderID uuid, KeyCheck uuid, Result boolean, Comment text)
RETURNS TABLE ("NewID" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblQA_POSITIVE_RELEASE_DETAIL_KEYCHECKS (HeaderID, KeyCheck, Result, Comment)
    VALUES ($1, $2, $3, coalesce($4, '')) RETURNING ID
$$;
