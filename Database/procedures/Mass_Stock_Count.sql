-- DalviTra.Mass_Stock_Count: the mass stock report in its three modes and the list of counts.
-- Each report takes the counts entered on the given date, or, with no date (live data), the
-- counts not yet committed; Site, ColdStore, ProductGroup and Customer narrow it when given.
-- Site is the site of the count's cold store. A line is Recounted when any count in it was.

CREATE FUNCTION rppsp_MASS_STOCK_Report_Summary_Select(Site uuid DEFAULT NULL, ColdStore uuid DEFAULT NULL,
                                                       ProductGroup uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
                                                       "date" timestamp DEFAULT NULL)
RETURNS TABLE ("Site" text, "Product Group" text, "Product Code" text, "Product" text, "Customer" text,
               "Quantity" integer, "Recounted" boolean)
LANGUAGE sql AS $$
    SELECT s.Name, g.Name, p.ProductCode, p.Name, c.Name, sum(m.Quantity)::integer, bool_or(m.Recounted)
    FROM tblMASS_STOCK_COUNT m
    JOIN tblCOLDSTORE_HEADER h ON h.ID = m.ColdStore
    LEFT JOIN tblSITE s ON s.ID = h.Site
    JOIN tblPRODUCT p ON p.ID = m.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblCUSTOMER c ON c.ID = m.Customer
    WHERE ($1 IS NULL OR h.Site = $1) AND ($2 IS NULL OR m.ColdStore = $2)
      AND ($3 IS NULL OR p.ProductGroup = $3) AND ($4 IS NULL OR m.Customer = $4)
      AND (($5 IS NULL AND NOT m.Commited) OR m.DateEntered::date = $5::date)
    GROUP BY s.Name, g.Name, p.ProductCode, p.Name, c.Name
    ORDER BY s.Name, g.Name, p.ProductCode, c.Name
$$;

-- One line a count. The encryption key is taken, not used.
CREATE FUNCTION rppsp_MASS_STOCK_Report_Detail_Select(EncryptionKey text DEFAULT NULL, Site uuid DEFAULT NULL,
                                                      ColdStore uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL,
                                                      Customer uuid DEFAULT NULL, "date" timestamp DEFAULT NULL)
RETURNS TABLE ("Site" text, "Cold Store" text, "Rack" text, "Product Group" text, "Product Code" text,
               "Product" text, "Customer" text, "Depot Day" text, "Depot Day Date" timestamp, "Quantity" integer,
               "Recounted" boolean, "Notes" text, "Date Entered" timestamp, "Entered By" text)
LANGUAGE sql AS $$
    SELECT s.Name, h.Name, r.RackName, g.Name, p.ProductCode, p.Name, c.Name, m.DepotDay, m.DepotDayDate,
           m.Quantity, m.Recounted, m.Notes, m.DateEntered, u.Name
    FROM tblMASS_STOCK_COUNT m
    JOIN tblCOLDSTORE_HEADER h ON h.ID = m.ColdStore
    LEFT JOIN tblSITE s ON s.ID = h.Site
    LEFT JOIN tblRACK r ON r.ID = m.Rack
    JOIN tblPRODUCT p ON p.ID = m.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblCUSTOMER c ON c.ID = m.Customer
    JOIN tblUSERS u ON u.ID = m.EnteredBy
    WHERE ($2 IS NULL OR h.Site = $2) AND ($3 IS NULL OR m.ColdStore = $3)
      AND ($4 IS NULL OR p.ProductGroup = $4) AND ($5 IS NULL OR m.Customer = $5)
      AND (($6 IS NULL AND NOT m.Commited) OR m.DateEntered::date = $6::date)
    ORDER BY s.Name, h.Name, r.SortOrder, r.RackNumber, p.ProductCode, c.Name, m.DepotDayDate, m.DateEntered
$$;

CREATE FUNCTION rppsp_MASS_STOCK_Report_Summary_ByDepotDay_Select(Site uuid DEFAULT NULL, ColdStore uuid DEFAULT NULL,
                                                                  ProductGroup uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
                                                                  "date" timestamp DEFAULT NULL)
RETURNS TABLE ("Site" text, "Product Group" text, "Product Code" text, "Product" text, "Customer" text,
               "Depot Day" text, "Depot Day Date" timestamp, "Quantity" integer, "Recounted" boolean)
LANGUAGE sql AS $$
    SELECT s.Name, g.Name, p.ProductCode, p.Name, c.Name, m.DepotDay, m.DepotDayDate, sum(m.Quantity)::integer,
           bool_or(m.Recounted)
    FROM tblMASS_STOCK_COUNT m
    JOIN tblCOLDSTORE_HEADER h ON h.ID = m.ColdStore
    LEFT JOIN tblSITE s ON s.ID = h.Site
    JOIN tblPRODUCT p ON p.ID = m.Product
    JOIN tblPRODUCT_GROUP g ON g.ID = p.ProductGroup
    LEFT JOIN tblCUSTOMER c ON c.ID = m.Customer
    WHERE ($1 IS NULL OR h.Site = $1) AND ($2 IS NULL OR m.ColdStore = $2)
      AND ($3 IS NULL OR p.ProductGroup = $3) AND ($4 IS NULL OR m.Customer = $4)
      AND (($5 IS NULL AND NOT m.Commited) OR m.DateEntered::date = $5::date)
    GROUP BY s.Name, g.Name, p.ProductCode, p.Name, c.Name, m.DepotDay, m.DepotDayDate
    ORDER BY s.Name, g.Name, p.ProductCode, c.Name, m.DepotDayDate
$$;

-- The counts, narrowed by site, cold store, rack, the dates they were entered on (both ends
-- given), whether they carry comments (Notes) and whether they are committed. Product, Customer
-- and Product Group are IDs: the forecast (050) looks its counts up by them.
CREATE FUNCTION rppsp_MASS_STOCK_Counts_List(Site uuid DEFAULT NULL, ColdStore uuid DEFAULT NULL, Rack uuid DEFAULT NULL,
                                             DateFrom timestamp DEFAULT NULL, DateTo timestamp DEFAULT NULL,
                                             Comments boolean DEFAULT NULL, Commited boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Site" text, "Cold Store" text, "Rack" text, "Product Code" text, "Product" uuid,
               "Customer" uuid, "Depot Day" text, "Quantity" integer, "Recounted" boolean, "Comments" text,
               "Date Entered" timestamp, "DepotDay" text, "DepotDayDate" timestamp, "DateEntered" timestamp,
               "ForecastQuantityUsed" numeric, "Product Group" uuid)
LANGUAGE sql AS $$
    SELECT m.ID, s.Name, h.Name, r.RackName, p.ProductCode, m.Product, m.Customer, m.DepotDay, m.Quantity, m.Recounted,
           m.Notes, m.DateEntered, m.DepotDay, m.DepotDayDate, m.DateEntered, m.ForecastQuantityUsed, p.ProductGroup
    FROM tblMASS_STOCK_COUNT m
    JOIN tblCOLDSTORE_HEADER h ON h.ID = m.ColdStore
    LEFT JOIN tblSITE s ON s.ID = h.Site
    LEFT JOIN tblRACK r ON r.ID = m.Rack
    JOIN tblPRODUCT p ON p.ID = m.Product
    WHERE ($1 IS NULL OR h.Site = $1) AND ($2 IS NULL OR m.ColdStore = $2) AND ($3 IS NULL OR m.Rack = $3)
      AND ($4 IS NULL OR $5 IS NULL OR m.DateEntered::date BETWEEN $4::date AND $5::date)
      AND ($6 IS NULL OR (m.Notes <> '') = $6) AND ($7 IS NULL OR m.Commited = $7)
    ORDER BY s.Name, h.Name, r.SortOrder, r.RackNumber, p.ProductCode, m.DateEntered
$$;
