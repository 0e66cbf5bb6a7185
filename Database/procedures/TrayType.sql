-- DalviTra.TrayType. The list gives the active tray types (all of them when Active is false) and
-- always the one named by AlwaysInclude; the detail gives Guid.Empty for a tray type without a
-- product group, as the class reads that column as a Guid.
CREATE FUNCTION rppsp_TRAY_TYPE_List_Select(Active boolean, AlwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Accounting Code" text, "Quantity" integer,
               "Tray Hire Rate" numeric, "Weight" numeric, "Active" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Code, t.AccountingCode, t.Quantity, t.TrayHireRate, t.Weight, t.Active
    FROM tblTRAY_TYPE t WHERE t.Active OR NOT $1 OR t.ID = $2
    ORDER BY t.Code
$$;

CREATE FUNCTION rppsp_TRAY_TYPE_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "ProductGroup" uuid, "AccountingCode" text, "Quantity" integer,
               "Tray Hire Rate" numeric, "Weight" numeric, "LastModifiedBy" uuid, "Active" boolean)
LANGUAGE sql AS $$
    SELECT t.ID, t.Code, coalesce(t.ProductGroup, '00000000-0000-0000-0000-000000000000'), t.AccountingCode,
           t.Quantity, t.TrayHireRate, t.Weight, t.LastModifiedBy, t.Active
    FROM tblTRAY_TYPE t WHERE t.ID = $1
$$;

CREATE FUNCTION rppsp_TRAY_TYPE_Detail_Insert(Code text, AccountingCode text, LastModifiedBy uuid,
                                              TrayHireRate numeric, Weight numeric, Active boolean,
                                              ProductGroup uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblTRAY_TYPE (Code, AccountingCode, LastModifiedBy, TrayHireRate, Weight, Active, ProductGroup)
    VALUES ($1, $2, $3, $4, $5, $6, nullif($7, '00000000-0000-0000-0000-000000000000')) RETURNING ID
$$;

CREATE FUNCTION rppsp_TRAY_TYPE_Detail_Update(ID uuid, Quantity integer, Code text, AccountingCode text,
                                              LastModifiedBy uuid, TrayHireRate numeric, Weight numeric, Active boolean,
                                              ProductGroup uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblTRAY_TYPE SET Quantity = $2, Code = $3, AccountingCode = $4, LastModifiedBy = $5,
        TrayHireRate = $6, Weight = $7, Active = $8, ProductGroup = nullif($9, '00000000-0000-0000-0000-000000000000'),
        LastModified = now()
    WHERE tblTRAY_TYPE.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_TRAY_TYPE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblTRAY_TYPE WHERE tblTRAY_TYPE.ID = $1
$$;
