-- DalviTra.Reporting: the management reports read straight from the records of other parts.

-- Consignment receipts: the pallets booked in from consignments between two booking times. A
-- filter left out (NULL) takes all: the line's product group, plot and field, the consignment's
-- supplier, gang and vehicle.
CREATE FUNCTION rppsp_REPORTING_Consignments_Summary_List_Select(FromDate timestamp DEFAULT NULL,
    ToDate timestamp DEFAULT NULL, ProductGroup uuid DEFAULT NULL, Plot uuid DEFAULT NULL, Supplier uuid DEFAULT NULL,
    Gang uuid DEFAULT NULL, Vehicle uuid DEFAULT NULL, Field uuid DEFAULT NULL)
RETURNS TABLE ("Cons No" integer, "Supplier" text, "Product Code" text, "Product" text, "Pallets" integer,
               "Quantity" numeric, "Net Weight" numeric)
LANGUAGE sql AS $$
    SELECT c.ConsNo, s.Name, pr.ProductCode, pr.Name, count(*)::integer, sum(p.OriginalQuanity), sum(p.OriginalNetWeight)
    FROM tblPALLET p
    JOIN tblCONSIGNMENT_DETAIL d ON d.ID = p.ConsignmentLine
    JOIN tblCONSIGNMENT_HEADER c ON c.ID = d.HeaderID
    JOIN tblSUPPLIER s ON s.ID = c.Supplier
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE p.BookedInDate BETWEEN $1 AND $2 AND ($3 IS NULL OR pr.ProductGroup = $3) AND ($4 IS NULL OR d.Plot = $4)
      AND ($5 IS NULL OR c.Supplier = $5) AND ($6 IS NULL OR c.Gang = $6) AND ($7 IS NULL OR c.Vehicle = $7)
      AND ($8 IS NULL OR d.Field = $8)
    GROUP BY c.ConsNo, s.Name, pr.ProductCode, pr.Name
    ORDER BY c.ConsNo, pr.ProductCode
$$;

-- One line a pallet, with its original and current QA status (text and code, for the colours).
CREATE FUNCTION rppsp_REPORTING_Consignments_Pallet_List_Select(FromDate timestamp DEFAULT NULL,
    ToDate timestamp DEFAULT NULL, Variety uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL, Plot uuid DEFAULT NULL,
    Supplier uuid DEFAULT NULL, Gang uuid DEFAULT NULL, Vehicle uuid DEFAULT NULL, Field uuid DEFAULT NULL)
RETURNS TABLE ("Cons No" integer, "Pallet" integer, "Booked In" timestamp, "Supplier" text, "Product Code" text,
               "Product" text, "Variety" text, "Quantity" numeric, "Net Weight" numeric,
               "Original QA Status" text, "Current QA Status" text, "Original QA Code" text, "Current QA Code" text,
               "QAStatusID" uuid, "OriginalQAStatusID" uuid)
LANGUAGE sql AS $$
    SELECT c.ConsNo, p.Number, p.BookedInDate, s.Name, pr.ProductCode, pr.Name, v.Name, p.OriginalQuanity,
           p.OriginalNetWeight, oq.Display, cq.Display, coalesce(oq.Code, ''), coalesce(cq.Code, ''), p.QAStatus,
           p.OriginalQAStatus
    FROM tblPALLET p
    JOIN tblCONSIGNMENT_DETAIL d ON d.ID = p.ConsignmentLine
    JOIN tblCONSIGNMENT_HEADER c ON c.ID = d.HeaderID
    JOIN tblSUPPLIER s ON s.ID = c.Supplier
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblVARIETY v ON v.ID = coalesce(p.Variety, d.Variety)
    LEFT JOIN tblSTATUS oq ON oq.ID = p.OriginalQAStatus
    LEFT JOIN tblSTATUS cq ON cq.ID = p.QAStatus
    WHERE p.BookedInDate BETWEEN $1 AND $2 AND ($3 IS NULL OR coalesce(p.Variety, d.Variety) = $3)
      AND ($4 IS NULL OR pr.ProductGroup = $4) AND ($5 IS NULL OR d.Plot = $5) AND ($6 IS NULL OR c.Supplier = $6)
      AND ($7 IS NULL OR c.Gang = $7) AND ($8 IS NULL OR c.Vehicle = $8) AND ($9 IS NULL OR d.Field = $9)
    ORDER BY c.ConsNo, p.Number
$$;

-- Purchases: the consignment lines due between two dates, with their price and value. A filter
-- left out (NULL) takes all: the product's group, the supplier, the line's preferred customer, the
-- consignment (by its ID).
CREATE FUNCTION rppsp_REPORTING_Purchases_Summary_List_Select(FromDate timestamp DEFAULT NULL,
    ToDate timestamp DEFAULT NULL, ProductGroup uuid DEFAULT NULL, Supplier uuid DEFAULT NULL,
    PreferedCustomer uuid DEFAULT NULL, ConsNo uuid DEFAULT NULL)
RETURNS TABLE ("Cons No" integer, "Expected Date" timestamp, "Supplier" text, "Product Code" text, "Product" text,
               "Preferred Customer" text, "Quantity" numeric, "Unit Price" numeric, "Line Value" numeric)
LANGUAGE sql AS $$
    SELECT c.ConsNo, c.ExpectedDeliveryDate, s.Name, p.ProductCode, p.Name, cu.Name, d.Quantity, d.UnitPrice, d.LineValue
    FROM tblCONSIGNMENT_DETAIL d
    JOIN tblCONSIGNMENT_HEADER c ON c.ID = d.HeaderID
    JOIN tblSUPPLIER s ON s.ID = c.Supplier
    JOIN tblPRODUCT p ON p.ID = d.Product
    LEFT JOIN tblCUSTOMER cu ON cu.ID = d.PreferredCustomer
    WHERE c.ExpectedDeliveryDate BETWEEN $1 AND $2 AND ($3 IS NULL OR p.ProductGroup = $3)
      AND ($4 IS NULL OR c.Supplier = $4) AND ($5 IS NULL OR d.PreferredCustomer = $5) AND ($6 IS NULL OR c.ID = $6)
    ORDER BY c.ConsNo, p.ProductCode
$$;

-- Sales: the sales order lines required between two dates, what of them was despatched and the
-- net weight of the pallets despatched on them. A filter left out (NULL) takes all.
CREATE FUNCTION rppsp_REPORTING_Sales_List_Select(FromDate timestamp DEFAULT NULL, ToDate timestamp DEFAULT NULL,
    ProductGroup uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("Order No" integer, "Required Date" timestamp, "Customer" text, "Product Code" text, "Product" text,
               "Order Qty" numeric, "Despatched" numeric, "Despatched Weight" numeric)
LANGUAGE sql AS $$
    SELECT h.Number, h.RequiredDate, c.Name, p.ProductCode, p.Name, l.Qty,
           coalesce((SELECT sum(dd.DespatchedQuantity) FROM tblDESPATCH_DETAIL dd WHERE dd.SalesLine = l.ID), 0),
           coalesce((SELECT sum(pl.CurrentNetWeight) FROM tblDESPATCH_DETAIL dd
                     JOIN tblDESPATCH_PALLET dp ON dp.LineID = dd.ID JOIN tblPALLET pl ON pl.ID = dp.Pallet
                     WHERE dd.SalesLine = l.ID), 0)
    FROM tblSALES_ORDER_DETAIL l
    JOIN tblSALES_ORDER_HEADER h ON h.ID = l.Header
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblPRODUCT p ON p.ID = l.Product
    WHERE h.RequiredDate BETWEEN $1 AND $2 AND ($3 IS NULL OR p.ProductGroup = $3) AND ($4 IS NULL OR h.Customer = $4)
    ORDER BY h.Number, p.ProductCode
$$;

-- The customers (enabled, or all when Enabled is false) with despatches required between two
-- dates, and the one always to be included. The key is taken, not used.
CREATE FUNCTION rppsp_CUSTOMER_DESPATCH_DEPOT_List_Select(Enabled boolean, DateFrom timestamp, DateTo timestamp,
    EncryptionKey text DEFAULT NULL, AllwaysInclude uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text)
LANGUAGE sql AS $$
    SELECT c.ID, c.Name FROM tblCUSTOMER c
    WHERE c.ID = $5
       OR ((c.Enabled OR NOT $1)
           AND EXISTS (SELECT 1 FROM tblDESPATCH_HEADER h WHERE h.Customer = c.ID AND h.RequiredDate BETWEEN $2 AND $3))
    ORDER BY c.Name
$$;

-- Despatches by customer depot: one line a despatch required between two dates, with the number
-- of pallets on it. A filter left out (NULL) takes all.
CREATE FUNCTION rppsp_REPORTING_DESPATCH_DEPOT_PALLET_Select(DateFrom timestamp, DateTo timestamp,
    Customer uuid DEFAULT NULL, Depot uuid DEFAULT NULL)
RETURNS TABLE ("Despatch No" integer, "Required Date" timestamp, "Customer" text, "Depot" text, "Pallet Count" integer)
LANGUAGE sql AS $$
    SELECT h.Number, h.RequiredDate, c.Name, d.Name,
           (SELECT count(*) FROM tblDESPATCH_DETAIL l JOIN tblDESPATCH_PALLET p ON p.LineID = l.ID WHERE l.HeaderID = h.ID)::integer
    FROM tblDESPATCH_HEADER h
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    LEFT JOIN tblCUSTOMER_DEPOT d ON d.ID = h.Depot
    WHERE h.RequiredDate BETWEEN $1 AND $2 AND ($3 IS NULL OR h.Customer = $3) AND ($4 IS NULL OR h.Depot = $4)
    ORDER BY h.Number
$$;

-- Despatches by field source: each pallet on a despatch required between two dates with the plot
-- it came from: the plot of its own consignment line (a direct), else of the consignment lines of
-- the raw pallets it was made from. Units are its trays times the product's units. A plot left
-- out (NULL) takes all.
CREATE FUNCTION rppsp_REPORTING_DESPATCH_PLOT_SOURCE_Select(DateFrom timestamp, DateTo timestamp, Plot uuid DEFAULT NULL)
RETURNS TABLE ("Despatch No" integer, "Required Date" timestamp, "Customer" text, "Field" text, "Plot" text,
               "Pallet" integer, "Product" text, "Units" numeric)
LANGUAGE sql AS $$
    SELECT DISTINCT h.Number, h.RequiredDate, c.Name, f.Name, pl.Name, p.Number, pr.Name, p.OriginalQuanity * pr.Units
    FROM tblDESPATCH_HEADER h
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblDESPATCH_DETAIL l ON l.HeaderID = h.ID
    JOIN tblDESPATCH_PALLET dp ON dp.LineID = l.ID
    JOIN tblPALLET p ON p.ID = dp.Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    JOIN tblCONSIGNMENT_DETAIL d ON d.ID = p.ConsignmentLine
         OR d.ID IN (SELECT r.ConsignmentLine FROM tblPRODUCTION_RAW_MATERIAL_USAGE u JOIN tblPALLET r ON r.ID = u.RawPallet
                     WHERE u.ProducedPallet = p.ID)
    JOIN tblPLOT pl ON pl.ID = d.Plot
    LEFT JOIN tblFIELD f ON f.ID = d.Field
    WHERE h.RequiredDate BETWEEN $1 AND $2 AND ($3 IS NULL OR d.Plot = $3)
    ORDER BY h.Number, p.Number
$$;

-- Despatch source: each pallet on a despatch required between two dates, whether it was made in
-- production (from raw pallets) or despatched direct as received, and the supplier it came from.
-- A product group left out (NULL) takes all.
CREATE FUNCTION rppsp_REPORTING_DESPATCH_SOURCE_List_Select(FromDate timestamp, ToDate timestamp,
    ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("Despatch No" integer, "Required Date" timestamp, "Customer" text, "Pallet" integer, "Product" text,
               "Source" text, "Supplier" text)
LANGUAGE sql AS $$
    SELECT h.Number, h.RequiredDate, c.Name, p.Number, pr.Name,
           CASE WHEN p.ConsignmentLine IS NULL THEN 'Production' ELSE 'Direct' END,
           (SELECT string_agg(DISTINCT s.Name, ', ') FROM tblCONSIGNMENT_DETAIL d
            JOIN tblCONSIGNMENT_HEADER ch ON ch.ID = d.HeaderID JOIN tblSUPPLIER s ON s.ID = ch.Supplier
            WHERE d.ID = p.ConsignmentLine
               OR d.ID IN (SELECT r.ConsignmentLine FROM tblPRODUCTION_RAW_MATERIAL_USAGE u JOIN tblPALLET r ON r.ID = u.RawPallet
                           WHERE u.ProducedPallet = p.ID))
    FROM tblDESPATCH_HEADER h
    JOIN tblCUSTOMER c ON c.ID = h.Customer
    JOIN tblDESPATCH_DETAIL l ON l.HeaderID = h.ID
    JOIN tblDESPATCH_PALLET dp ON dp.LineID = l.ID
    JOIN tblPALLET p ON p.ID = dp.Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE h.RequiredDate BETWEEN $1 AND $2 AND ($3 IS NULL OR pr.ProductGroup = $3)
    ORDER BY h.Number, p.Number
$$;
