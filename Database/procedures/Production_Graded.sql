-- DalviTra.Production_Graded: a production order's grading run (the touchscreen's grading line),
-- by its ID or its order; a new run; its quantities and completion.
CREATE FUNCTION rppsp_PRODUCTION_Graded_Header_Select(ID uuid DEFAULT NULL, Production_Order uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Production_Order" uuid, "Number" integer, "Consignment" uuid, "Consignment_Line" uuid,
               "Started_By" uuid, "Started_Date" timestamp, "Completed" boolean, "End_Yield" numeric,
               "Total_Quantity" numeric, "Graded_Quantity" numeric)
LANGUAGE sql AS $$
    SELECT g.ID, g.Production_Order, g.Number, g.Consignment, g.Consignment_Line, g.Started_By, g.Started_Date,
           g.Completed, g.End_Yield, g.Total_Quantity, g.Graded_Quantity
    FROM tblPRODUCTION_GRADED_HEADER g
    WHERE g.ID = $1 OR ($1 IS NULL AND g.Production_Order = $2)
    ORDER BY g.Started_Date DESC LIMIT 1
$$;

CREATE FUNCTION rppsp_PRODUCTION_Graded_Header_Insert(Consignment uuid, ConsignmentLine uuid, StartedBy uuid,
    Production_Order uuid, Total_Quantity numeric)
RETURNS TABLE ("ID" uuid, "Number" integer)
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_GRADED_HEADER (Consignment, Consignment_Line, Started_By, Production_Order, Total_Quantity)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID, Number
$$;

CREATE FUNCTION rppsp_PRODUCTION_Graded_Header_Update(ID uuid, Completed boolean, Graded_Quantity numeric,
    Total_Quantity numeric)
RETURNS void
LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_GRADED_HEADER g SET Completed = $2, Graded_Quantity = $3, Total_Quantity = $4 WHERE g.ID = $1
$$;

-- The run's raw pallets, the first put in first.
CREATE FUNCTION rppsp_PRODUCTION_Graded_Raw_Pallet_List(Header uuid)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Number" integer, "Starting Quantity" numeric, "Graded Quantity" numeric,
               "Remaining Quantity" numeric)
LANGUAGE sql AS $$
    SELECT r.ID, r.Pallet, p.Number, r.Starting_Quantity, r.Graded_Quantity, r.Starting_Quantity - r.Graded_Quantity
    FROM tblPRODUCTION_GRADED_RAW r JOIN tblPALLET p ON p.ID = r.Pallet
    WHERE r.Header = $1 ORDER BY r.Started_Date, p.Number
$$;

-- The grading report (074_Reporting): the consignments whose grading runs started on the day,
-- optionally of one supplier, with the raw quantity put in and the quantity graded out.
CREATE FUNCTION rppsp_REPORTING_GRADING_HEADER_List(GradingDate timestamp, Supplier uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Cons No" integer, "Supplier" text, "Runs" integer, "Qty Raw" numeric, "Qty Graded" numeric)
LANGUAGE sql AS $$
    SELECT c.ID, c.ConsNo, s.Name, count(*)::integer, sum(g.Total_Quantity), sum(g.Graded_Quantity)
    FROM tblPRODUCTION_GRADED_HEADER g
    JOIN tblCONSIGNMENT_HEADER c ON c.ID = g.Consignment
    JOIN tblSUPPLIER s ON s.ID = c.Supplier
    WHERE g.Started_Date::date = $1::date AND ($2 IS NULL OR c.Supplier = $2)
    GROUP BY c.ID, c.ConsNo, s.Name
    ORDER BY c.ConsNo
$$;

-- The raw pallets of a consignment's grading runs.
CREATE FUNCTION rppsp_REPORTING_GRADING_RAW_DETAIL_List(Consignment_Header uuid)
RETURNS TABLE ("Pallet" integer, "Product Code" text, "Product" text, "Started" timestamp, "Qty Raw" numeric,
               "Qty Graded" numeric)
LANGUAGE sql AS $$
    SELECT p.Number, pr.ProductCode, pr.Name, r.Started_Date, r.Starting_Quantity, r.Graded_Quantity
    FROM tblPRODUCTION_GRADED_RAW r
    JOIN tblPRODUCTION_GRADED_HEADER g ON g.ID = r.Header
    JOIN tblPALLET p ON p.ID = r.Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE g.Consignment = $1
    ORDER BY r.Started_Date, p.Number
$$;

-- The pallets graded out of a consignment's grading runs.
CREATE FUNCTION rppsp_REPORTING_GRADING_PRODUCED_DETAIL_List(Consignment_Header uuid)
RETURNS TABLE ("Pallet" integer, "Product Code" text, "Product" text, "Qty Produced" numeric)
LANGUAGE sql AS $$
    SELECT p.Number, pr.ProductCode, pr.Name, sum(o.Produced_Quantity)
    FROM tblPRODUCTION_GRADED_PRODUCED o
    JOIN tblPRODUCTION_GRADED_HEADER g ON g.ID = o.Header
    JOIN tblPALLET p ON p.ID = o.Produced_Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE g.Consignment = $1
    GROUP BY p.Number, pr.ProductCode, pr.Name
    ORDER BY p.Number
$$;
