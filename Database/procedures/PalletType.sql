CREATE FUNCTION rppsp_PALLET_TYPE_List_Select()
RETURNS TABLE ("ID" uuid, "Name" text, "Accounting Code" text, "Pallet Hire Rate" numeric, "Weight" numeric, "Quantity" integer)
LANGUAGE sql AS $$
    SELECT p.ID, p.Name, p.AccountingCode, p.Pallet_Hire_Rate, p.Weight, p.Quantity
    FROM tblPALLET_TYPE p ORDER BY p.Name
$$;

-- The data layer casts ProductGroup straight to a Guid, so a pallet type without one reads as Guid.Empty.
CREATE FUNCTION rppsp_PALLET_TYPE_Detail_Select(ID uuid)
RETURNS TABLE ("Name" text, "ProductGroup" uuid, "AccountingCode" text, "Quantity" integer,
               "Pallet_Hire_rate" numeric, "Weight" numeric, "LastModifiedBy" uuid)
LANGUAGE sql AS $$
    SELECT p.Name, coalesce(p.ProductGroup, '00000000-0000-0000-0000-000000000000'), p.AccountingCode, p.Quantity,
           p.Pallet_Hire_Rate, p.Weight, p.LastModifiedBy
    FROM tblPALLET_TYPE p WHERE p.ID = $1
$$;

-- A new pallet type starts with no stock.
CREATE FUNCTION rppsp_PALLET_TYPE_Detail_Insert(Code text, AccountingCode text, LastModifiedBy uuid,
                                                PalletHireRate numeric, Weight numeric)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPALLET_TYPE (Name, AccountingCode, LastModifiedBy, Pallet_Hire_Rate, Weight)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_PALLET_TYPE_Detail_Update(ID uuid, Quantity integer, Code text, AccountingCode text,
                                                LastModifiedBy uuid, PalletHireRate numeric, Weight numeric)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPALLET_TYPE SET Quantity = $2, Name = $3, AccountingCode = $4, LastModifiedBy = $5,
        Pallet_Hire_Rate = $6, Weight = $7, LastModified = now()
    WHERE tblPALLET_TYPE.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_PALLET_TYPE_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPALLET_TYPE WHERE tblPALLET_TYPE.ID = $1
$$;
