CREATE FUNCTION rppsp_VAT_List_Select(Enabled boolean)
RETURNS TABLE ("ID" uuid, "Code" text, "Description" text, "Rate" numeric, "External Accounting Code" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT ID, Code, Description, Rate, ExternalAccountingCode, Enabled
    FROM tblVAT WHERE Enabled OR NOT $1
    ORDER BY Code
$$;

CREATE FUNCTION rppsp_VAT_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Code" text, "Description" text, "Rate" numeric, "ExternalAccountingCode" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT ID, Code, Description, Rate, ExternalAccountingCode, Enabled FROM tblVAT WHERE tblVAT.ID = $1
$$;

CREATE FUNCTION rppsp_VAT_Detail_Insert(Code text, Description text, Enabled boolean, Rate numeric, ExternalAccountingCode text)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblVAT (Code, Description, Enabled, Rate, ExternalAccountingCode)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_VAT_Detail_Update(ID uuid, Code text, Description text, Enabled boolean, Rate numeric, ExternalAccountingCode text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblVAT SET Code = $2, Description = $3, Enabled = $4, Rate = $5, ExternalAccountingCode = $6
    WHERE tblVAT.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_VAT_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblVAT WHERE tblVAT.ID = $1
$$;
