-- The local licence, as installed on this database; with no row the licence check reports
-- that no licence is installed.
CREATE FUNCTION rppsp_LICENSE_Local_Detail_Select()
RETURNS TABLE ("License" uuid, "ApplicationID" uuid, "CustomerID" uuid, "Start" timestamp, "Validator" text,
               "Expiry" timestamp, "SupportExpiry" timestamp, "Active" boolean)
LANGUAGE sql AS $$
    SELECT License, ApplicationID, CustomerID, Start, Validator, Expiry, SupportExpiry, Active FROM tblLICENSE_LOCAL
$$;

CREATE FUNCTION rppsp_LICENSE_MODULES_List_Select(License uuid)
RETURNS TABLE ("ModuleID" uuid, "Name" text) LANGUAGE sql AS $$
    SELECT ModuleID, Name FROM tblLICENSE_MODULES WHERE tblLICENSE_MODULES.License = $1
$$;
