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

-- The lines to pick from (the clocking terminal 052, the overlay screen 070): enabled ones only
-- when Enabled, and only grading (or only non-grading) lines when Grading is given.
CREATE FUNCTION rppsp_PRODUCTION_LINE_List_Select(Enabled boolean, Grading boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Name" text, "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT l.ID, l.Number, l.Name, l.Enabled FROM tblPRODUCTION_LINE l
    WHERE (l.Enabled OR NOT $1) AND ($2 IS NULL OR l.Grading = $2)
    ORDER BY l.Number
$$;
