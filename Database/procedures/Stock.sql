-- DalviTra.Stock: the pallets on stock (report type PALLET) and the written-off pallets that may be
-- put back on stock (List_Reversals), one row a pallet with its product, place and QA state.

-- On-stock pallets of finished and/or raw material products. The raw material dates narrow the
-- booked in date; NextQACheckDays keeps pallets whose next QA check falls by then; FirstClassOnly
-- leaves out second class pallets.
CREATE FUNCTION rppsp_STOCK_Pallet_List_Select(Raw boolean, Finished boolean,
    RawMaterialDateFrom timestamp DEFAULT NULL, RawMaterialDateTo timestamp DEFAULT NULL,
    NextQACheckDays timestamp DEFAULT NULL, FirstClassOnly boolean DEFAULT NULL)
RETURNS TABLE ("Pallet ID" uuid, "ProductGroupID" uuid, "ProductID" uuid, "Pallet" integer, "Product Group" text,
               "Product" text, "Finished Product" boolean, "Raw Material" boolean, "Current Quantity" numeric,
               "Received Date" timestamp, "Created Date" timestamp, "Location" text, "QA Status" text,
               "QA Code" text, "LastQACheck" timestamp, "NextQACheck" timestamp, "Old Stock Days" integer)
LANGUAGE sql AS $$
    SELECT p.ID, g.ID, pr.ID, p.Number, g.Name, pr.Name, pr.Finished, pr.RawMaterial, p.CurrentQuantity,
           p.BookedInDate, p.CreatedDate, coalesce(c.Name, l.Name, ''), q.Display, q.Code, p.LastQACheck,
           p.NextQACheck, pr.OldStockDays
    FROM tblPALLET p
    JOIN tblSTATUS s ON s.ID = p.Status AND upper(s.Code) = 'ONSTOCK'
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = pr.ProductGroup
    LEFT JOIN tblSTATUS q ON q.ID = p.QAStatus
    LEFT JOIN tblCOLDSTORE_HEADER c ON c.ID = p.ColdStore
    LEFT JOIN tblPRODUCTION_LINE l ON l.ID = p.ProductionLine
    WHERE (($1 AND pr.RawMaterial) OR ($2 AND pr.Finished))
      AND ($3 IS NULL OR p.BookedInDate::date >= $3::date) AND ($4 IS NULL OR p.BookedInDate::date <= $4::date)
      AND ($5 IS NULL OR p.NextQACheck <= $5) AND ($6 IS NULL OR NOT $6 OR NOT p.SecondClass)
    ORDER BY g.Name, pr.Name, p.Number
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
