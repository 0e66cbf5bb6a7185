-- DalviTra.Costings, in its plainest form: the pallets a costing run (048_CostingRun) costs and what
-- they cost, the costing it saves per pallet, and the labour a costing run (DalviTra.Labour) reads for a
-- period. 048_CostingRun owns this file. Minutes run to now for what is still open; a person's
-- rates are those on their record, and their on-cost rate is their gang's (none for own labour).

-- Direct labour: the production line allocations begun in the period.
CREATE FUNCTION rppsp_COSTINGS_LABOUR_DIRECT_Select(DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Line" uuid, "Date From" timestamp, "Date To" timestamp, "Minutes" integer,
               "Lunch Minutes" integer, "PayType" text, "Hourly Rate" numeric, "Overtime Rate" numeric, "Salary" numeric,
               "On Cost Rate" numeric)
LANGUAGE sql AS $$
    SELECT a.ID, a.Person, a.ProductionLine, a.StartDate, coalesce(a.EndDate, localtimestamp),
           floor(extract(epoch FROM coalesce(a.EndDate, localtimestamp) - a.StartDate) / 60)::integer, a.Lunch_Minutes,
           p.PayType, p.HourlyPayRate, p.OvertimePayRate, p.Salary, coalesce(g.GangOnCost, 0)
    FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a
    JOIN tblPEOPLE p ON p.ID = a.Person
    LEFT JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE a.StartDate BETWEEN $1 AND $2
    ORDER BY a.Person, a.StartDate
$$;

-- Indirect labour: the site clockings begun in the period (the week is taken and not used here).
CREATE FUNCTION rppsp_COSTINGS_LABOUR_INDIRECT_Select(DateFrom timestamp, DateTo timestamp,
    WeekStart timestamp DEFAULT NULL, WeekEnd timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Person" uuid, "Site" uuid, "Date From" timestamp, "Date To" timestamp, "Minutes" integer,
               "Lunch Minutes" integer, "PayType" text, "Hourly Rate" numeric, "Overtime Rate" numeric, "Salary" numeric,
               "On Cost Rate" numeric)
LANGUAGE sql AS $$
    SELECT c.ID, c.Person, c.Site, c.Clocked_In, coalesce(c.Clocked_Out, localtimestamp),
           floor(extract(epoch FROM coalesce(c.Clocked_Out, localtimestamp) - c.Clocked_In) / 60)::integer, c.Lunch_Minutes,
           p.PayType, p.HourlyPayRate, p.OvertimePayRate, p.Salary, coalesce(g.GangOnCost, 0)
    FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c
    JOIN tblPEOPLE p ON p.ID = c.Person
    LEFT JOIN tblSUPPLIER g ON g.ID = p.Gang
    WHERE c.Clocked_In BETWEEN $1 AND $2
    ORDER BY c.Person, c.Clocked_In
$$;

-- The people who clocked on site or worked on a line in the period, with their pay rates and the
-- hours before overtime (a day, each weekday and the week).
CREATE FUNCTION rppsp_COSTINGS_PeopleInFactory_List(DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("ID" uuid, "Normal Hours" numeric, "Normal Hours Weekly" integer, "Hourly Pay Rate" numeric,
               "Overtime Pay Rate" numeric, "Normal Hours Monday" integer, "Normal Hours Tuesday" integer,
               "Normal Hours Wednesday" integer, "Normal Hours Thursday" integer, "Normal Hours Friday" integer,
               "Normal Hours Saturday" integer, "Normal Hours Sunday" integer)
LANGUAGE sql AS $$
    SELECT p.ID, p.NormalHours, p.HoursBeforeOvertime_Weekly, p.HourlyPayRate, p.OvertimePayRate,
           p.HoursBeforeOvertime_Monday, p.HoursBeforeOvertime_Tuesday, p.HoursBeforeOvertime_Wednesday,
           p.HoursBeforeOvertime_Thursday, p.HoursBeforeOvertime_Friday, p.HoursBeforeOvertime_Saturday,
           p.HoursBeforeOvertime_Sunday
    FROM tblPEOPLE p
    WHERE EXISTS (SELECT 1 FROM tblPERSON_TIME_OF_ATTENDANCE_SITE c WHERE c.Person = p.ID AND c.Clocked_In BETWEEN $1 AND $2)
       OR EXISTS (SELECT 1 FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS a WHERE a.Person = p.ID AND a.StartDate BETWEEN $1 AND $2)
    ORDER BY p.Surname, p.FirstName
$$;

-- The pallets made in the period (those received on a consignment are not produced here), each with
-- its production order and line, the minutes of the orders that ran on that line in the period, and
-- its rates: the product's transport and overhead per tray and the price per tray of the sales line
-- it is despatched on (0 when not despatched). No haulier rate is kept per pallet, so transport is
-- always the tray rate.
CREATE FUNCTION rppsp_COSTINGS_Production_PALLETS_Select(DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("ID" uuid, "Product" uuid, "Product Name" text, "Units In Tray" numeric, "ParentPallet" uuid,
               "CreatedDate" timestamp, "OriginalQuantity" numeric, "CurrentQuantity" numeric,
               "Pallet on Production Line" uuid, "Production Order" uuid, "Production Line" uuid,
               "Production Start" timestamp, "Production Finish" timestamp, "ProductionLine Minutes" integer,
               "Haulier Rate" numeric, "Transport_Tray_Rate" numeric, "Overhead_Tray_Rate" numeric,
               "Sales Order Unit Rate" numeric)
LANGUAGE sql AS $$
    WITH o AS (SELECT o.ID, o.ProductionLine, coalesce(o.Started, o.CreatedDate) AS Started, o.Finished,
                      floor(extract(epoch FROM coalesce(o.Finished, localtimestamp) - coalesce(o.Started, o.CreatedDate)) / 60)::integer AS Minutes
               FROM tblPRODUCTION_ORDER o)
    SELECT p.ID, p.Product, pr.Name, pr.UnitsInTray::numeric, p.ParentPallet, p.CreatedDate, p.OriginalQuanity,
           p.CurrentQuantity, p.ProductionLine, o.ID, o.ProductionLine, o.Started, o.Finished,
           (SELECT sum(l.Minutes) FROM o l WHERE l.ProductionLine = o.ProductionLine
               AND l.Started <= $2 AND coalesce(l.Finished, localtimestamp) >= $1)::integer,
           NULL::numeric, pr.Costing_Transport_Rate_Tray, pr.Costing_Overhead_Rate_Tray, coalesce(s.PriceExVAT, 0)
    FROM tblPALLET p
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN o ON o.ID = p.Production
    LEFT JOIN LATERAL (SELECT sl.PriceExVAT FROM tblDESPATCH_PALLET dp
                       JOIN tblDESPATCH_DETAIL dd ON dd.ID = dp.LineID
                       JOIN tblSALES_ORDER_DETAIL sl ON sl.ID = dd.SalesLine
                       WHERE dp.Pallet = p.ID LIMIT 1) s ON true
    WHERE p.CreatedDate BETWEEN $1 AND $2 AND p.ConsignmentHeader IS NULL
    ORDER BY p.CreatedDate
$$;

-- The pallets are passed as a list of IDs, each followed by a comma. The packaging on a pallet is
-- its product's bill of materials (per tray) times its trays, at the packaging's unit price.
CREATE FUNCTION rppsp_COSTINGS_PACKAGING_PALLETS_Select(Pallets text)
RETURNS TABLE ("Pallet" uuid, "Packaging" uuid, "Quantity" numeric, "UnitPriceExVat" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, b.Packaging, b.Quantity * p.OriginalQuanity, k.UnitPriceExVat
    FROM tblPALLET p
    JOIN tblBILL_OF_MATERIAL_PACKAGING b ON b.Product = p.Product AND b.Active
    JOIN tblPRODUCT k ON k.ID = b.Packaging
    WHERE p.ID::text = ANY (string_to_array($1, ','))
$$;

-- The hire of a pallet's pallet type (once) and of its trays (per tray), from its product's types.
CREATE FUNCTION rppsp_COSTINGS_TRAYHIRE_PALLETS_Select(Pallets text)
RETURNS TABLE ("Pallet" uuid, "Pallet_Hire_Rate" numeric, "Quantity" numeric, "Tray_Hire_Rate" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, coalesce(pt.Pallet_Hire_Rate, 0), p.OriginalQuanity, coalesce(tt.TrayHireRate, 0)
    FROM tblPALLET p
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblPALLET_TYPE pt ON pt.ID = pr.PalletType
    LEFT JOIN tblTRAY_TYPE tt ON tt.ID = pr.TrayType
    WHERE p.ID::text = ANY (string_to_array($1, ','))
      AND (pt.ID IS NOT NULL OR tt.ID IS NOT NULL)
$$;

-- The raw material that went into each pallet, at the unit price of the consignment line it came in on.
CREATE FUNCTION rppsp_COSTINGS_CONSIGNMENT_PALLETS_Select(Pallets text)
RETURNS TABLE ("ProducedPallet" uuid, "RawPallet" uuid, "Raw_Material_Used" numeric, "Unit Price" numeric)
LANGUAGE sql AS $$
    SELECT u.ProducedPallet, u.RawPallet, u.Amount, coalesce(cd.UnitPrice, 0)
    FROM tblPRODUCTION_RAW_MATERIAL_USAGE u
    JOIN tblPALLET r ON r.ID = u.RawPallet
    LEFT JOIN tblCONSIGNMENT_DETAIL cd ON cd.ID = r.ConsignmentLine
    WHERE u.ProducedPallet::text = ANY (string_to_array($1, ','))
$$;

-- A pallet's costing; a pallet costed again (its day run again) has its costing replaced.
CREATE FUNCTION rppsp_COSTINGS_Detail_Insert(Pallet uuid, PalletEnd timestamp, PalletQuantity numeric,
    PalletDuration_Minutes integer, PalletDuration_PercentOfLine numeric, ProductionOrder_Minutes integer,
    ProductionLine_Minutes integer, RawMaterial numeric, Transport numeric, Overhead numeric, DirectLabour numeric,
    IndirectLabour numeric, Packaging numeric, TrayHire numeric, Sales numeric, Employee_On_Cost numeric,
    Operating_Costs numeric, Total_Costs numeric, Profit numeric, LastUpdatedBy uuid, PalletStart timestamp,
    ProductionOrder uuid DEFAULT NULL, ProductionLine uuid DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblCOSTINGS_DETAIL (Pallet, PalletEnd, PalletQuantity, PalletDuration_Minutes,
        PalletDuration_PercentOfLine, ProductionOrder_Minutes, ProductionLine_Minutes, RawMaterial, Transport, Overhead,
        DirectLabour, IndirectLabour, Packaging, TrayHire, Sales, Employee_On_Cost, Operating_Costs, Total_Costs, Profit,
        LastUpdatedBy, PalletStart, ProductionOrder, ProductionLine)
    VALUES ($1, $2, $3, coalesce($4, 0), $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17, $18, $19, $20, $21,
        $22, $23)
    ON CONFLICT (Pallet) DO UPDATE SET PalletEnd = EXCLUDED.PalletEnd, PalletQuantity = EXCLUDED.PalletQuantity,
        PalletDuration_Minutes = EXCLUDED.PalletDuration_Minutes,
        PalletDuration_PercentOfLine = EXCLUDED.PalletDuration_PercentOfLine,
        ProductionOrder_Minutes = EXCLUDED.ProductionOrder_Minutes, ProductionLine_Minutes = EXCLUDED.ProductionLine_Minutes,
        RawMaterial = EXCLUDED.RawMaterial, Transport = EXCLUDED.Transport, Overhead = EXCLUDED.Overhead,
        DirectLabour = EXCLUDED.DirectLabour, IndirectLabour = EXCLUDED.IndirectLabour, Packaging = EXCLUDED.Packaging,
        TrayHire = EXCLUDED.TrayHire, Sales = EXCLUDED.Sales, Employee_On_Cost = EXCLUDED.Employee_On_Cost,
        Operating_Costs = EXCLUDED.Operating_Costs, Total_Costs = EXCLUDED.Total_Costs, Profit = EXCLUDED.Profit,
        LastUpdatedBy = EXCLUDED.LastUpdatedBy, LastUpdated = now(), PalletStart = EXCLUDED.PalletStart,
        ProductionOrder = EXCLUDED.ProductionOrder, ProductionLine = EXCLUDED.ProductionLine
$$;

-- The production costing reports (074_Reporting): the costed pallets whose production started
-- between two times, one line a pallet (detailed) or a product (summary). A filter left out (NULL)
-- takes all: the product's group, the pallet's line and variety, the order's customer. The
-- consignment forms keep only the pallets made from the raw pallets of a consignment, or of a plot.
CREATE FUNCTION rppsp_REPORTING_COSTINGS_Production_Detailed(DateFrom timestamp, DateTo timestamp,
    ProductGroup uuid DEFAULT NULL, ProductionLine uuid DEFAULT NULL, Variety uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("Pallet" integer, "Started" timestamp, "Production Line" text, "Product" text, "Customer" text,
               "Quantity" numeric, "Raw Material" numeric, "Packaging" numeric, "Direct Labour" numeric,
               "Indirect Labour" numeric, "Overhead" numeric, "Transport" numeric, "Tray Hire" numeric,
               "Total Costs" numeric, "Sales" numeric, "Profit" numeric)
LANGUAGE sql AS $$
    SELECT p.Number, c.PalletStart, l.Name, pr.Name, cu.Name, c.PalletQuantity, c.RawMaterial, c.Packaging, c.DirectLabour,
           c.IndirectLabour, c.Overhead, c.Transport, c.TrayHire, c.Total_Costs, c.Sales, c.Profit
    FROM tblCOSTINGS_DETAIL c
    JOIN tblPALLET p ON p.ID = c.Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblPRODUCTION_LINE l ON l.ID = c.ProductionLine
    LEFT JOIN tblPRODUCTION_ORDER o ON o.ID = c.ProductionOrder
    LEFT JOIN tblCUSTOMER cu ON cu.ID = o.Customer
    WHERE c.PalletStart BETWEEN $1 AND $2 AND ($3 IS NULL OR pr.ProductGroup = $3) AND ($4 IS NULL OR c.ProductionLine = $4)
      AND ($5 IS NULL OR p.Variety = $5) AND ($6 IS NULL OR o.Customer = $6)
    ORDER BY c.PalletStart, p.Number
$$;

CREATE FUNCTION rppsp_REPORTING_COSTINGS_Production_Summary(DateFrom timestamp, DateTo timestamp,
    ProductGroup uuid DEFAULT NULL, ProductionLine uuid DEFAULT NULL, Variety uuid DEFAULT NULL, Customer uuid DEFAULT NULL)
RETURNS TABLE ("Product" text, "Pallets" integer, "Quantity" numeric, "Raw Material" numeric, "Packaging" numeric,
               "Direct Labour" numeric, "Indirect Labour" numeric, "Overhead" numeric, "Transport" numeric,
               "Tray Hire" numeric, "Total Costs" numeric, "Sales" numeric, "Profit" numeric)
LANGUAGE sql AS $$
    SELECT d."Product", count(*)::integer, sum(d."Quantity"), sum(d."Raw Material"), sum(d."Packaging"),
           sum(d."Direct Labour"), sum(d."Indirect Labour"), sum(d."Overhead"), sum(d."Transport"), sum(d."Tray Hire"),
           sum(d."Total Costs"), sum(d."Sales"), sum(d."Profit")
    FROM rppsp_REPORTING_COSTINGS_Production_Detailed($1, $2, $3, $4, $5, $6) d
    GROUP BY d."Product" ORDER BY d."Product"
$$;

CREATE FUNCTION rppsp_REPORTING_COSTINGS_Consignment_Detailed(DateFrom timestamp, DateTo timestamp,
    ProductGroup uuid DEFAULT NULL, ProductionLine uuid DEFAULT NULL, Variety uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
    Consignment uuid DEFAULT NULL, Plot uuid DEFAULT NULL)
RETURNS TABLE ("Pallet" integer, "Started" timestamp, "Production Line" text, "Product" text, "Customer" text,
               "Quantity" numeric, "Raw Material" numeric, "Packaging" numeric, "Direct Labour" numeric,
               "Indirect Labour" numeric, "Overhead" numeric, "Transport" numeric, "Tray Hire" numeric,
               "Total Costs" numeric, "Sales" numeric, "Profit" numeric)
LANGUAGE sql AS $$
    SELECT d.* FROM rppsp_REPORTING_COSTINGS_Production_Detailed($1, $2, $3, $4, $5, $6) d
    WHERE EXISTS (SELECT 1 FROM tblPALLET p
                  JOIN tblPRODUCTION_RAW_MATERIAL_USAGE u ON u.ProducedPallet = p.ID
                  JOIN tblPALLET r ON r.ID = u.RawPallet
                  LEFT JOIN tblCONSIGNMENT_DETAIL cd ON cd.ID = r.ConsignmentLine
                  WHERE p.Number = d."Pallet" AND ($7 IS NULL OR r.ConsignmentHeader = $7) AND ($8 IS NULL OR cd.Plot = $8))
$$;

CREATE FUNCTION rppsp_REPORTING_COSTINGS_Consignemnt_Summary(DateFrom timestamp, DateTo timestamp,
    ProductGroup uuid DEFAULT NULL, ProductionLine uuid DEFAULT NULL, Variety uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
    Consignment uuid DEFAULT NULL, Plot uuid DEFAULT NULL)
RETURNS TABLE ("Product" text, "Pallets" integer, "Quantity" numeric, "Raw Material" numeric, "Packaging" numeric,
               "Direct Labour" numeric, "Indirect Labour" numeric, "Overhead" numeric, "Transport" numeric,
               "Tray Hire" numeric, "Total Costs" numeric, "Sales" numeric, "Profit" numeric)
LANGUAGE sql AS $$
    SELECT d."Product", count(*)::integer, sum(d."Quantity"), sum(d."Raw Material"), sum(d."Packaging"),
           sum(d."Direct Labour"), sum(d."Indirect Labour"), sum(d."Overhead"), sum(d."Transport"), sum(d."Tray Hire"),
           sum(d."Total Costs"), sum(d."Sales"), sum(d."Profit")
    FROM rppsp_REPORTING_COSTINGS_Consignment_Detailed($1, $2, $3, $4, $5, $6, $7, $8) d
    GROUP BY d."Product" ORDER BY d."Product"
$$;
