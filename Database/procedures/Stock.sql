-- DalviTra.Stock: the pallets on stock (report type PALLET) and the written-off pallets that may be
-- put back on stock (List_Reversals), one row a pallet with its product, place and QA state; the
-- stock summary and consignment reports (023) and the raw material used from store (023's usage
-- and allocation report) with the users who allocated it.

-- On-stock pallets of finished and/or raw material products. The raw material dates narrow the
-- booked in date; NextQACheckDays keeps pallets whose next QA check falls by then; FirstClassOnly
-- keeps first class pallets when true and second class ones when false. With ConsignmentReport the
-- rows are instead the pallets received on a consignment from DateFrom to DateTo, on stock or not,
-- their split-off (child) pallets left out unless IncludeChildPallets. Parent is 1 for a pallet
-- split off another; IsTooHot/CurrentlyActive come from the pallet's latest temperature alert;
-- the ID columns feed the stock report's filters.
CREATE FUNCTION rppsp_STOCK_Pallet_List_Select(Raw boolean, Finished boolean,
    RawMaterialDateFrom timestamp DEFAULT NULL, RawMaterialDateTo timestamp DEFAULT NULL,
    NextQACheckDays timestamp DEFAULT NULL, FirstClassOnly boolean DEFAULT NULL,
    DateFrom timestamp DEFAULT NULL, IncludeChildPallets boolean DEFAULT NULL,
    ConsignmentReport boolean DEFAULT false, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("Pallet ID" uuid, "ProductGroupID" uuid, "ProductID" uuid, "Pallet" integer, "Product Group" text,
               "Product" text, "Finished Product" boolean, "Raw Material" boolean, "Current Quantity" numeric,
               "Received Date" timestamp, "Created Date" timestamp, "Location" text, "QA Status" text,
               "QA Code" text, "LastQACheck" timestamp, "NextQACheck" timestamp, "Old Stock Days" integer,
               "Variety" text, "Supplier" text, "Field" text, "Consignment" integer, "Lot" integer, "Tag" text,
               "Original Quantity" numeric, "Current Net Weight" numeric, "Common Denominator Units" numeric,
               "Comments" text, "IsTooHot" boolean, "CurrentlyActive" boolean, "Parent" integer, "ExportStock" integer,
               "SupplierID" uuid, "FieldID" uuid, "CustomerID" uuid, "QAStatusID" uuid, "ColdStoreID" uuid,
               "LotID" uuid, "VarietyID" uuid)
LANGUAGE sql AS $$
    SELECT p.ID, g.ID, pr.ID, p.Number, g.Name, pr.Name, pr.Finished, pr.RawMaterial, p.CurrentQuantity,
           p.BookedInDate, p.CreatedDate, coalesce(c.Name, l.Name, ''), q.Display, q.Code, p.LastQACheck,
           p.NextQACheck, pr.OldStockDays,
           v.Name, su.Name, f.Name, ch.ConsNo, lo.Lot, pr.Tag, p.OriginalQuanity, p.CurrentNetWeight,
           CASE WHEN coalesce(g.CommonDenominator, 0) > 0 THEN round(p.CurrentQuantity * pr.Units / g.CommonDenominator, 2) ELSE 0 END,
           p.Comments, t.IsTooHot, t.CurrentlyActive, CASE WHEN p.ParentPallet IS NULL THEN 0 ELSE 1 END,
           CASE WHEN pr.ExportStock THEN 1 ELSE 0 END,
           su.ID, f.ID, coalesce(cd.PreferredCustomer, pr.PreferredCustomer), p.QAStatus, p.ColdStore, p.Lot, p.Variety
    FROM tblPALLET p
    JOIN tblSTATUS s ON s.ID = p.Status
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = pr.ProductGroup
    LEFT JOIN tblSTATUS q ON q.ID = p.QAStatus
    LEFT JOIN tblCOLDSTORE_HEADER c ON c.ID = p.ColdStore
    LEFT JOIN tblPRODUCTION_LINE l ON l.ID = p.ProductionLine
    LEFT JOIN tblVARIETY v ON v.ID = p.Variety
    LEFT JOIN tblCONSIGNMENT_HEADER ch ON ch.ID = p.ConsignmentHeader
    LEFT JOIN tblCONSIGNMENT_DETAIL cd ON cd.ID = p.ConsignmentLine
    LEFT JOIN tblSUPPLIER su ON su.ID = ch.Supplier
    LEFT JOIN tblFIELD f ON f.ID = cd.Field
    LEFT JOIN tblCONSIGNMENT_LOT lo ON lo.ID = p.Lot
    LEFT JOIN LATERAL (SELECT a.IsTooHot, a.CurrentlyActive FROM tblPALLET_TEMPERATURE_ALERTS a
                       WHERE a.Pallet = p.ID ORDER BY a.DateAlertLogged DESC LIMIT 1) t ON true
    WHERE (($1 AND pr.RawMaterial) OR ($2 AND pr.Finished))
      AND ($3 IS NULL OR p.BookedInDate::date >= $3::date) AND ($4 IS NULL OR p.BookedInDate::date <= $4::date)
      AND ($5 IS NULL OR p.NextQACheck <= $5) AND ($6 IS NULL OR p.SecondClass = NOT $6)
      AND CASE WHEN coalesce($9, false)
               THEN p.ConsignmentHeader IS NOT NULL
                    AND ($7 IS NULL OR coalesce(p.BookedInDate, p.CreatedDate) >= $7)
                    AND ($10 IS NULL OR coalesce(p.BookedInDate, p.CreatedDate) <= $10)
                    AND (coalesce($8, true) OR p.ParentPallet IS NULL)
               ELSE upper(s.Code) = 'ONSTOCK' END
    ORDER BY g.Name, pr.Name, p.Number
$$;

-- The stock summary: on-stock pallets of finished and/or raw material products added up by product
-- and by each thing the stock report filters on (variety, cold store, supplier, field, customer, QA
-- state, lot, tag). With ConsignmentReport they are added up by consignment too, for the pallets
-- received on one by DateTo.
CREATE FUNCTION rppsp_STOCK_Summary_List_Select(Raw boolean, Finished boolean, FirstClassOnly boolean DEFAULT NULL,
    ConsignmentReport boolean DEFAULT false, DateTo timestamp DEFAULT NULL)
RETURNS TABLE ("ProductGroupID" uuid, "ProductID" uuid, "Product Group" text, "Product" text, "Consignment" integer,
               "Variety" text, "Cold Store" text, "Supplier" text, "Field" text, "Customer" text, "QA Status" text,
               "Lot" integer, "Tag" text, "Pallets" bigint, "Current Quantity" numeric, "Net Weight" numeric,
               "Common Denominator Units" numeric, "ExportStock" integer,
               "SupplierID" uuid, "FieldID" uuid, "CustomerID" uuid, "QAStatusID" uuid, "ColdStoreID" uuid,
               "LotID" uuid, "VarietyID" uuid)
LANGUAGE sql AS $$
    SELECT g.ID, pr.ID, g.Name, pr.Name, CASE WHEN coalesce($4, false) THEN ch.ConsNo END,
           v.Name, c.Name, su.Name, f.Name, cu.Name, q.Display, lo.Lot, pr.Tag, count(*), sum(p.CurrentQuantity),
           sum(p.CurrentNetWeight),
           CASE WHEN coalesce(g.CommonDenominator, 0) > 0 THEN round(sum(p.CurrentQuantity) * pr.Units / g.CommonDenominator, 2) ELSE 0 END,
           CASE WHEN pr.ExportStock THEN 1 ELSE 0 END,
           su.ID, f.ID, cu.ID, q.ID, c.ID, lo.ID, v.ID
    FROM tblPALLET p
    JOIN tblSTATUS s ON s.ID = p.Status AND upper(s.Code) = 'ONSTOCK'
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = pr.ProductGroup
    LEFT JOIN tblSTATUS q ON q.ID = p.QAStatus
    LEFT JOIN tblCOLDSTORE_HEADER c ON c.ID = p.ColdStore
    LEFT JOIN tblVARIETY v ON v.ID = p.Variety
    LEFT JOIN tblCONSIGNMENT_HEADER ch ON ch.ID = p.ConsignmentHeader
    LEFT JOIN tblCONSIGNMENT_DETAIL cd ON cd.ID = p.ConsignmentLine
    LEFT JOIN tblSUPPLIER su ON su.ID = ch.Supplier
    LEFT JOIN tblFIELD f ON f.ID = cd.Field
    LEFT JOIN tblCUSTOMER cu ON cu.ID = coalesce(cd.PreferredCustomer, pr.PreferredCustomer)
    LEFT JOIN tblCONSIGNMENT_LOT lo ON lo.ID = p.Lot
    WHERE (($1 AND pr.RawMaterial) OR ($2 AND pr.Finished)) AND ($3 IS NULL OR p.SecondClass = NOT $3)
      AND (NOT coalesce($4, false)
           OR (p.ConsignmentHeader IS NOT NULL AND ($5 IS NULL OR coalesce(p.BookedInDate, p.CreatedDate) <= $5)))
    GROUP BY g.ID, pr.ID, CASE WHEN coalesce($4, false) THEN ch.ConsNo END, v.ID, c.ID, su.ID, f.ID, cu.ID, q.ID, lo.ID
    ORDER BY g.Name, pr.Name, 5, v.Name, c.Name, su.Name
$$;

-- Written-off pallets, narrowed to a product group and product when given.
CREATE FUNCTION rppsp_STOCK_PACKAGING_PALLET_REVERSAL_List_Select(ProductGroup uuid DEFAULT NULL,
    Product uuid DEFAULT NULL)
RETURNS TABLE ("Pallet ID" uuid, "ProductGroupID" uuid, "ProductID" uuid, "Number" integer, "Product Group" text,
               "Product" text, "Finished Product" boolean, "Raw Material" boolean, "Current Quantity" numeric,
               "Received Date" timestamp, "Created Date" timestamp, "Location" text, "QA Status" text,
               "QA Code" text, "LastQACheck" timestamp, "NextQACheck" timestamp, "Old Stock Days" integer)
LANGUAGE sql AS $$
    SELECT p.ID, g.ID, pr.ID, p.Number, g.Name, pr.Name, pr.Finished, pr.RawMaterial, p.CurrentQuantity,
           p.BookedInDate, p.CreatedDate, coalesce(c.Name, l.Name, ''), q.Display, q.Code, p.LastQACheck,
           p.NextQACheck, pr.OldStockDays
    FROM tblPALLET p
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = pr.ProductGroup
    LEFT JOIN tblSTATUS q ON q.ID = p.QAStatus
    LEFT JOIN tblCOLDSTORE_HEADER c ON c.ID = p.ColdStore
    LEFT JOIN tblPRODUCTION_LINE l ON l.ID = p.ProductionLine
    WHERE p.WrittenOff AND ($1 IS NULL OR g.ID = $1) AND ($2 IS NULL OR pr.ID = $2)
    ORDER BY g.Name, pr.Name, p.Number
$$;

-- The users who have allocated raw material to production (the usage report's "shift" list).
CREATE FUNCTION rppsp_STOCK_ALLOCATION_SHIFT_List_Select()
RETURNS TABLE ("ID" uuid, "Username" text)
LANGUAGE sql AS $$
    SELECT u.ID, u.Username FROM tblUSERS u
    WHERE u.ID IN (SELECT a.AddedBy FROM tblPRODUCTION_RAW_MATERIAL_USAGE a)
    ORDER BY u.Username
$$;

-- Raw material pallets that entered store (were booked in) in the date range and were allocated to
-- production: one row a pallet and allocating user, with what was used and what is left.
CREATE FUNCTION rppsp_STOCK_ALLOCATION_RAW_USED_STORE_PALLET_List_Select(EnteredStoreDateFrom timestamp,
    EnteredStoreDateTo timestamp)
RETURNS TABLE ("Pallet ID" uuid, "ProductGroupID" uuid, "ProductID" uuid, "SupplierID" uuid, "LastModifiedBy" uuid,
               "Pallet" integer, "Product Group" text, "Product" text, "Supplier" text, "Tag" text,
               "Entered Store" timestamp, "Original Quantity" numeric, "Used Quantity" numeric,
               "Current Quantity" numeric, "Allocated By" text)
LANGUAGE sql AS $$
    SELECT p.ID, g.ID, pr.ID, su.ID, a.AddedBy, p.Number, g.Name, pr.Name, su.Name, pr.Tag, p.BookedInDate,
           p.OriginalQuanity, sum(a.Amount), p.CurrentQuantity, u.Username
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE a
    JOIN tblPALLET p ON p.ID = a.RawPallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = pr.ProductGroup
    LEFT JOIN tblCONSIGNMENT_HEADER ch ON ch.ID = p.ConsignmentHeader
    LEFT JOIN tblSUPPLIER su ON su.ID = ch.Supplier
    LEFT JOIN tblUSERS u ON u.ID = a.AddedBy
    WHERE p.BookedInDate >= $1 AND p.BookedInDate <= $2
    GROUP BY p.ID, g.ID, pr.ID, su.ID, a.AddedBy, u.Username
    ORDER BY g.Name, pr.Name, p.Number
$$;

-- The same pallets added up by product, supplier and allocating user.
CREATE FUNCTION rppsp_STOCK_ALLOCATION_RAW_USED_STORE_SUMMARY_List_Select(EnteredStoreDateFrom timestamp,
    EnteredStoreDateTo timestamp)
RETURNS TABLE ("ProductGroupID" uuid, "ProductID" uuid, "SupplierID" uuid, "LastModifiedBy" uuid,
               "Product Group" text, "Product" text, "Supplier" text, "Tag" text, "Pallets" bigint,
               "Used Quantity" numeric, "Allocated By" text)
LANGUAGE sql AS $$
    SELECT g.ID, pr.ID, su.ID, a.AddedBy, g.Name, pr.Name, su.Name, pr.Tag, count(DISTINCT p.ID), sum(a.Amount),
           u.Username
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE a
    JOIN tblPALLET p ON p.ID = a.RawPallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = pr.ProductGroup
    LEFT JOIN tblCONSIGNMENT_HEADER ch ON ch.ID = p.ConsignmentHeader
    LEFT JOIN tblSUPPLIER su ON su.ID = ch.Supplier
    LEFT JOIN tblUSERS u ON u.ID = a.AddedBy
    WHERE p.BookedInDate >= $1 AND p.BookedInDate <= $2
    GROUP BY g.ID, pr.ID, su.ID, a.AddedBy, u.Username
    ORDER BY g.Name, pr.Name, su.Name
$$;
