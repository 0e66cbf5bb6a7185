-- DalviTra.Unit_Of_Measure: the units of a type ("Produce", "Packaging", or a label group's name,
-- as the packaging screen passes it, matched in any case).
CREATE FUNCTION rppsp_PRODUCT_UOM_List_Select(Type text)
RETURNS TABLE ("ID" uuid, "Name" text, "AccountingCode" text, "Type" text)
LANGUAGE sql AS $$
    SELECT u.ID, u.Name, u.AccountingCode, u.Type FROM tblPRODUCT_UOM u WHERE upper(u.Type) = upper($1) ORDER BY u.Name
$$;

CREATE FUNCTION rppsp_PRODUCT_UOM_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "AccountingCode" text, "Type" text)
LANGUAGE sql AS $$
    SELECT u.ID, u.Name, u.AccountingCode, u.Type FROM tblPRODUCT_UOM u WHERE u.ID = $1
$$;
