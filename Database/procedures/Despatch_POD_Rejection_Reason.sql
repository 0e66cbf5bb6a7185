-- DalviTra.Despatch_POD_Rejection_Reason: the reason codes a proof of delivery can give, one by ID,
-- and saving and deleting one (a code already there is refused; one a POD names is in use).
CREATE FUNCTION rppsp_DESPATCH_POD_REJECTION_REASON_List_Select()
RETURNS TABLE ("ID" uuid, "Rejection Code" text, "Description" text)
LANGUAGE sql AS $$
    SELECT r.ID, r.RejectionCode, r.Description FROM tblDESPATCH_POD_REJECTION_REASON r ORDER BY r.RejectionCode
$$;

CREATE FUNCTION rppsp_DESPATCH_POD_REJECTION_REASON_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "RejectionCode" text, "Description" text, "LastModified" timestamp, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT r.ID, r.RejectionCode, r.Description, r.LastModified, r.LastModifiedBy
    FROM tblDESPATCH_POD_REJECTION_REASON r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_DESPATCH_POD_REJECTION_REASON_Detail_Insert(LastModifiedBy uuid, RejectionCode text, Description text)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_POD_REJECTION_REASON (LastModifiedBy, RejectionCode, Description) VALUES ($1, $2, coalesce($3, ''))
    RETURNING ID
$$;

CREATE FUNCTION rppsp_DESPATCH_POD_REJECTION_REASON_Detail_Update(ID uuid, LastModifiedBy uuid, RejectionCode text, Description text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_POD_REJECTION_REASON r SET LastModifiedBy = $2, RejectionCode = $3, Description = coalesce($4, ''),
        LastModified = now()
    WHERE r.ID = $1 RETURNING r.ID
$$;

CREATE FUNCTION rppsp_DESPATCH_POD_REJECTION_REASON_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblDESPATCH_POD_REJECTION_REASON r WHERE r.ID = $1
$$;
