-- DalviTra.Production_Line, in its plainest form: one line by ID or number (a pallet's save reads
-- the line the pallet is on; with neither given nothing is found).
CREATE FUNCTION rppsp_PRODUCTION_LINE_Detail_Select(ID uuid DEFAULT NULL, Number integer DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Name" text, "Enabled" boolean, "Grading" boolean, "CounterTarget" integer,
               "LastBatchDate" timestamp, "QAStartUpCheck" uuid, "QAFinishCheck" uuid, "Started" boolean,
               "WeighingMachine_Finished" text, "WeighingMachine_FinishedType" uuid, "LabelPrinterAddress" text,
               "Sensor" uuid, "Counter" uuid)
LANGUAGE sql AS $$
    SELECT l.ID, l.Number, l.Name, l.Enabled, l.Grading, l.CounterTarget, l.LastBatchDate, l.QAStartUpCheck,
           l.QAFinishCheck, l.Started, l.WeighingMachine_Finished, l.WeighingMachine_FinishedType,
           l.LabelPrinterAddress, l.Sensor, l.Counter
    FROM tblPRODUCTION_LINE l WHERE l.ID = $1 OR l.Number = $2
$$;

-- The lines to pick from (the clocking terminal 052, the overlay screen 070, 072's line choosers):
-- enabled ones only when Enabled, and only grading (or only non-grading) lines when Grading is
-- given. Started is shown by 072's line chooser; Status is the text of 072's select label, which
-- shows no text, only its tick.
CREATE FUNCTION rppsp_PRODUCTION_LINE_List_Select(Enabled boolean, Grading boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Name" text, "Enabled" boolean, "Started" boolean, "Status" text)
LANGUAGE sql AS $$
    SELECT l.ID, l.Number, l.Name, l.Enabled, l.Started, '' FROM tblPRODUCTION_LINE l
    WHERE (l.Enabled OR NOT $1) AND ($2 IS NULL OR l.Grading = $2)
    ORDER BY l.Number
$$;

-- A line's settings and whether it is started (the QA start-up and shut-down checks, 015); a
-- LastBatchDate left out keeps the one stored. A line set inactive (030) loses the production
-- orders still waiting for it (new or on hold), as the maintenance screen warns before it saves.
CREATE FUNCTION rppsp_PRODUCTION_LINE_Detail_Update(ID uuid, Started boolean, Name text, Enabled boolean,
    Grading boolean, CounterTarget integer, QAStartUpCheck uuid DEFAULT NULL, QAFinishCheck uuid DEFAULT NULL,
    WeighingMachine_Finished text DEFAULT NULL, WeighingMachine_FinishedType uuid DEFAULT NULL,
    LabelPrinterAddress text DEFAULT NULL, Sensor uuid DEFAULT NULL, Counter uuid DEFAULT NULL,
    LastBatchDate timestamp DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCTION_ORDER o USING tblSTATUS s
    WHERE NOT $4 AND o.ProductionLine = $1 AND s.ID = o.Status AND s.Code IN ('NEW', 'HOLD') AND o.Started IS NULL;
    UPDATE tblPRODUCTION_LINE SET Started = $2, Name = $3, Enabled = $4, Grading = $5, CounterTarget = $6,
        QAStartUpCheck = $7, QAFinishCheck = $8, WeighingMachine_Finished = $9, WeighingMachine_FinishedType = $10,
        LabelPrinterAddress = $11, Sensor = $12, Counter = $13, LastBatchDate = coalesce($14, LastBatchDate)
    WHERE tblPRODUCTION_LINE.ID = $1
$$;

-- Logs a start (Start true) or stop of a line by the user who made it.
CREATE FUNCTION rppsp_PRODUCTION_LINE_START_STOP_Insert(ProductionLine uuid, Start boolean, CurrentUser uuid)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_LINE_START_STOP (ProductionLine, Start, LoggedBy) VALUES ($1, $2, $3)
$$;

-- A new line (030): saved with the number chosen when it is made; a number already in use is
-- refused ("already exists"). The new ID comes back as a row.
CREATE FUNCTION rppsp_PRODUCTION_LINE_Detail_Insert(Started boolean, Number integer, Name text, Enabled boolean,
    Grading boolean, CounterTarget integer, QAStartUpCheck uuid, QAFinishCheck uuid, WeighingMachine_Finished text,
    WeighingMachine_FinishedType uuid, LabelPrinterAddress text, Sensor uuid, Counter uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_LINE (Started, Number, Name, Enabled, Grading, CounterTarget, QAStartUpCheck,
        QAFinishCheck, WeighingMachine_Finished, WeighingMachine_FinishedType, LabelPrinterAddress, Sensor, Counter)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13) RETURNING ID
$$;

-- Deleting a line that pallets or other records name is refused ("in use").
CREATE FUNCTION rppsp_PRODUCTION_LINE_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPRODUCTION_LINE WHERE tblPRODUCTION_LINE.ID = $1
$$;

-- The raw material pallets of a line (072's raw-material pre-allocation, 043: a production pallet's
-- label takes its produce's source from the first): PreAllocated false gives the pallets put on
-- the line that are on stock and not yet set aside (the ones to set aside); PreAllocated true gives
-- those set aside for the line (the batch run shares them out). Narrowed to a product group and a
-- product or raw material when given. Available is in trays; the net weight is the pallet's, or its
-- trays times the product's units where none was weighed; the count and average weight are what
-- the check-weigher reported for the pallet. The PreAllocatedMode flag is taken, not used.
CREATE FUNCTION rppsp_PRODUCTION_LINE_Material_Pallet_Select(Line uuid, PreAllocated boolean DEFAULT false,
    ProductGroup uuid DEFAULT NULL, Product uuid DEFAULT NULL, RawMaterial uuid DEFAULT NULL,
    PreAllocatedMode boolean DEFAULT false)
RETURNS TABLE ("ID" uuid, "Number" integer, "Available" numeric, "Product Code" text, "Product" text,
               "Supplier Code" text, "Supplier Name" text, "ProductID" uuid, "Product Group" uuid, "Units" numeric,
               "Current Net Weight" numeric, "AverageWeight" numeric, "Total Count" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, p.CurrentQuantity, pr.ProductCode, pr.Name, su.Code, su.Name, pr.ID, pr.ProductGroup,
           pr.Units, coalesce(nullif(p.CurrentNetWeight, 0), p.CurrentQuantity * pr.Units),
           coalesce((SELECT avg(r.AverageWeight) FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.Pallet = p.ID), 0),
           coalesce((SELECT sum(r.TotalCount) FROM tblRECIEVED_PALLETS_BELBEVIK r WHERE r.Pallet = p.ID), 0)
    FROM tblPALLET p
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    LEFT JOIN tblSTATUS s ON s.ID = p.Status
    LEFT JOIN tblCONSIGNMENT_HEADER c ON c.ID = p.ConsignmentHeader
    LEFT JOIN tblSUPPLIER su ON su.ID = c.Supplier
    WHERE p.CurrentQuantity > 0
      AND ($3 IS NULL OR pr.ProductGroup = $3) AND (coalesce($4, $5) IS NULL OR p.Product = coalesce($4, $5))
      AND CASE WHEN $2 THEN EXISTS (SELECT 1 FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION a
                                    WHERE a.Pallet = p.ID AND a.ProductionLine = $1)
               ELSE p.ProductionLine = $1 AND upper(s.Code) = 'ONSTOCK'
                    AND NOT EXISTS (SELECT 1 FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION a WHERE a.Pallet = p.ID) END
    ORDER BY p.Number
$$;

-- The same pallets summed per product (the batch run: how much of each raw material is there).
CREATE FUNCTION rppsp_PRODUCTION_LINE_Material_Grouped_Select(Line uuid, PreAllocated boolean DEFAULT false,
    ProductGroup uuid DEFAULT NULL, Product uuid DEFAULT NULL, RawMaterial uuid DEFAULT NULL,
    PreAllocatedMode boolean DEFAULT false)
RETURNS TABLE ("Product" uuid, "Product Group" uuid, "Available" numeric, "Units" numeric, "Current Net Weight" numeric)
LANGUAGE sql AS $$
    SELECT m."ProductID", m."Product Group", sum(m."Available"), m."Units", sum(m."Current Net Weight")
    FROM rppsp_PRODUCTION_LINE_Material_Pallet_Select($1, $2, $3, $4, $5, $6) m
    GROUP BY m."ProductID", m."Product Group", m."Units"
$$;
