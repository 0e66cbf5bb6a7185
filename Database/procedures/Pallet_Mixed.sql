-- DalviTra.Pallet_Mixed: one merge by its ID or by its primary pallet, a new merge, a removed one,
-- the mixed (primary) pallets and the pallets merged into one of them.
CREATE FUNCTION rppsp_PALLET_MIXED_Detail_Select(ID uuid DEFAULT NULL, PrimaryPallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "PrimaryPallet" uuid, "SecondaryPallet" uuid, "AddedBy" uuid, "AddedDate" timestamp)
LANGUAGE sql AS $$
    SELECT m.ID, m.PrimaryPallet, m.SecondaryPallet, m.AddedBy, m.AddedDate
    FROM tblPALLET_MIXED m WHERE m.ID = $1 OR m.PrimaryPallet = $2 ORDER BY m.AddedDate
$$;

CREATE FUNCTION rppsp_PALLET_MIXED_Detail_Insert("primary" uuid, Secondary uuid, AddedBy uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPALLET_MIXED (PrimaryPallet, SecondaryPallet, AddedBy) VALUES ($1, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_PALLET_MIXED_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPALLET_MIXED WHERE tblPALLET_MIXED.ID = $1
$$;

-- The pallets that others are merged into: their trays now, how many pallets they hold, when the
-- last was merged.
CREATE FUNCTION rppsp_PALLET_MIXED_PRIMARY_List_Select()
RETURNS TABLE ("ID" uuid, "Pallet" integer, "Qty" numeric, "Pallets" bigint, "Merged" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.CurrentQuantity, count(*), max(m.AddedDate)
    FROM tblPALLET_MIXED m JOIN tblPALLET p ON p.ID = m.PrimaryPallet
    GROUP BY p.ID, p.Number, p.CurrentQuantity
    ORDER BY p.Number DESC
$$;

-- The pallets merged into one: each one's own pallet (Original Pallet), product and trays, and who
-- merged it when. EncryptionKey is taken and not used: user names are stored plain.
CREATE FUNCTION rppsp_PALLET_MIXED_List_Select(Pallet uuid, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Original Pallet" uuid, "ProductID" uuid, "Pallet" integer, "Product" text, "Qty" numeric,
               "Added By" text, "Added" timestamp)
LANGUAGE sql AS $$
    SELECT m.ID, s.ID, s.Product, s.Number, pr.Name, s.CurrentQuantity, u.Name, m.AddedDate
    FROM tblPALLET_MIXED m
    JOIN tblPALLET s ON s.ID = m.SecondaryPallet
    JOIN tblPRODUCT pr ON pr.ID = s.Product
    LEFT JOIN tblUSERS u ON u.ID = m.AddedBy
    WHERE m.PrimaryPallet = $1
    ORDER BY s.Number
$$;

-- The pallets mixed (a secondary put onto a primary) between two times (074_Reporting's despatch
-- source report refuses to run over such a range).
CREATE FUNCTION rppsp_PALLET_MIXED_List_Select_2(DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("ID" uuid, "Primary Pallet" integer, "Secondary Pallet" integer, "Added Date" timestamp)
LANGUAGE sql AS $$
    SELECT m.ID, p.Number, s.Number, m.AddedDate
    FROM tblPALLET_MIXED m JOIN tblPALLET p ON p.ID = m.PrimaryPallet JOIN tblPALLET s ON s.ID = m.SecondaryPallet
    WHERE m.AddedDate BETWEEN $1 AND $2
    ORDER BY m.AddedDate
$$;
