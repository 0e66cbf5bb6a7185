-- DalviTra.Product_Label_Check: list by created date, select by ID or Number, insert and update.
CREATE FUNCTION rppsp_Product_Label_Check_List(CreatedFrom timestamp DEFAULT NULL, CreatedTo timestamp DEFAULT NULL, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Label Types" text, "Created" timestamp, "Created By" text, "Last Modified" timestamp, "Last Modified By" text)
LANGUAGE sql AS $$
    SELECT c.ID, c.Number,
        (SELECT string_agg(d.Display, ', ' ORDER BY d.Display) FROM tblCONTROL_DATA d
         WHERE d.ID::text = ANY (string_to_array(c.LabelTypes, ','))),
        c.Created, cu.Username, c.LastModified, mu.Username
    FROM tblPRODUCT_LABEL_CHECK c
    JOIN tblUSERS cu ON cu.ID = c.CreatedBy
    JOIN tblUSERS mu ON mu.ID = c.LastModifiedBy
    WHERE ($1 IS NULL OR c.Created >= $1) AND ($2 IS NULL OR c.Created <= $2)
    ORDER BY c.Number DESC
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Select(ID uuid DEFAULT NULL, Number integer DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "LabelTypes" text, "Created" timestamp, "CreatedBy" uuid, "LastModified" timestamp, "LastModifiedBy" uuid, "Signature" bytea)
LANGUAGE sql AS $$
    SELECT c.ID, c.Number, c.LabelTypes, c.Created, c.CreatedBy, c.LastModified, c.LastModifiedBy, c.Signature
    FROM tblPRODUCT_LABEL_CHECK c WHERE c.ID = $1 OR ($1 IS NULL AND c.Number = $2)
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Insert(LabelTypes text, CreatedBy uuid, LastModifiedBy uuid, Signature bytea DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_LABEL_CHECK (LabelTypes, CreatedBy, LastModifiedBy, Signature)
    VALUES (coalesce($1, ''), $2, $3, coalesce($4, ''::bytea)) RETURNING ID
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Update(ID uuid, LastModifiedBy uuid, Signature bytea DEFAULT NULL)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    UPDATE tblPRODUCT_LABEL_CHECK SET LastModifiedBy = $2, Signature = coalesce($3, ''::bytea), LastModified = now()
    WHERE tblPRODUCT_LABEL_CHECK.ID = $1 RETURNING ID
$$;
