-- DalviTra.Production_Graded_Raw: a raw pallet of a grading run, put in and graded from.
CREATE FUNCTION rppsp_PRODUCTION_Graded_Raw_Pallet_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Pallet" uuid, "Started_By" uuid, "Started_Date" timestamp,
               "Last_Modified_By" uuid, "Last_Modified" timestamp, "Starting_Quantity" numeric, "Graded_Quantity" numeric,
               "Remaining_Quantity" numeric)
LANGUAGE sql AS $$
    SELECT r.ID, r.Header, r.Pallet, r.Started_By, r.Started_Date, r.Last_Modified_By, r.Last_Modified,
           r.Starting_Quantity, r.Graded_Quantity, r.Starting_Quantity - r.Graded_Quantity
    FROM tblPRODUCTION_GRADED_RAW r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_PRODUCTION_Graded_Raw_Pallet_Detail_Insert(Header uuid, Pallet uuid, Starting_Quantity numeric,
    Graded_Quantity numeric, Last_Modified_By uuid)
RETURNS uuid
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_GRADED_RAW (Header, Pallet, Starting_Quantity, Graded_Quantity, Started_By, Last_Modified_By)
    VALUES ($1, $2, $3, $4, $5, $5) RETURNING ID
$$;

CREATE FUNCTION rppsp_PRODUCTION_Graded_Raw_Pallet_Detail_Update(ID uuid, Graded_Quantity numeric, Last_Modified_By uuid)
RETURNS uuid
LANGUAGE sql AS $$
    UPDATE tblPRODUCTION_GRADED_RAW r SET Graded_Quantity = $2, Last_Modified_By = $3, Last_Modified = now()
    WHERE r.ID = $1 RETURNING ID
$$;
