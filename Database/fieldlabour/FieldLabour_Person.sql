-- Workers (DalviTra.FieldLabour_Person), in the field-labour database: with Enabled true only the
-- enabled ones, else all of them.
CREATE FUNCTION consp_PEOPLE_List(Partner uuid, Enabled boolean)
RETURNS TABLE ("ID" uuid, "ExternalNumber" text, "FullName" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT p.ID, p.ExternalNumber, p.FirstName || ' ' || p.Surname, p.Enabled
    FROM People p
    WHERE p.Partner = $1 AND (p.Enabled OR NOT $2)
    ORDER BY p.Surname, p.FirstName
$$;
