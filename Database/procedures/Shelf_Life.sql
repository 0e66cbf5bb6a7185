-- DalviTra.Shelf_Life, in its plainest form: one check by ID, or the check of a pallet or of a
-- production order.
CREATE FUNCTION rppsp_SHELF_LIFE_HEADER_Detail_Select(ID uuid DEFAULT NULL, Pallet uuid DEFAULT NULL,
    ProductionOrder uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Pallet" uuid, "ProductionOrder" uuid, "LoggedOn" timestamp, "LoggedBy" uuid,
               "QtyOfSamplesTaken" integer, "DisplayUntilDate" timestamp, "PerformChecksUntil" timestamp,
               "Active" boolean, "Weight" numeric, "PreShelfLifeDays" integer, "Chilled" boolean,
               "PackedWeight" numeric, "Day1" integer, "Day2" integer, "Day3" integer, "Day4" integer,
               "Day5" integer, "Day6" integer, "Day7" integer, "Day8" integer, "Day9" integer, "Day10"
               integer, "Day11" integer, "Day12" integer, "Day13" integer, "Day14" integer,
               "PerfotecDay1_O2" numeric, "PerfotecDay1_CO2" numeric, "PerfotecDay2_O2" numeric,
               "PerfotecDay2_CO2" numeric, "PerfotecDay3_O2" numeric, "PerfotecDay3_CO2" numeric,
               "PerfotecDay4_O2" numeric, "PerfotecDay4_CO2" numeric, "PerfotecDay5_O2" numeric,
               "PerfotecDay5_CO2" numeric, "PerfotecDay6_O2" numeric, "PerfotecDay6_CO2" numeric,
               "PerfotecDay7_O2" numeric, "PerfotecDay7_CO2" numeric, "EndWeight" numeric, "MoistureLoss"
               numeric, "DayOfShelfLifeFail" integer, "FailureComment" text, "Comments" text, "Texture"
               text, "EatingQuality" text, "ActionsTaken" boolean, "Signature" bytea, "ColdStorageTemp"
               numeric, "AmbientStorageTemp" numeric, "Brix" numeric, "Defects" text, "TotalLife" integer,
               "DaysOnShelfLife" integer, "StartDate" timestamp, "Perfotec" boolean,
               "DisplayUntilDate_JulianCode" integer, "FailureComment_Control_Data_Code" uuid, "Variety"
               uuid, "Supplier" uuid, "Field" uuid, "Customer" uuid, "DateOfAction" timestamp,
               "WeightLossEndOfBB" numeric, "MoistureLossEndOfBB" numeric, "HarvestDate" timestamp,
               "WeightEndOfBB" numeric)
LANGUAGE sql AS $$
    SELECT s.ID, s.Number, s.Pallet, s.ProductionOrder, s.LoggedOn, s.LoggedBy, s.QtyOfSamplesTaken, s.DisplayUntilDate,
           s.PerformChecksUntil, s.Active, s.Weight, s.PreShelfLifeDays, s.Chilled, s.PackedWeight, s.Day1,
           s.Day2, s.Day3, s.Day4, s.Day5, s.Day6, s.Day7, s.Day8, s.Day9, s.Day10, s.Day11, s.Day12, s.Day13,
           s.Day14, s.PerfotecDay1_O2, s.PerfotecDay1_CO2, s.PerfotecDay2_O2, s.PerfotecDay2_CO2,
           s.PerfotecDay3_O2, s.PerfotecDay3_CO2, s.PerfotecDay4_O2, s.PerfotecDay4_CO2, s.PerfotecDay5_O2,
           s.PerfotecDay5_CO2, s.PerfotecDay6_O2, s.PerfotecDay6_CO2, s.PerfotecDay7_O2, s.PerfotecDay7_CO2,
           s.EndWeight, s.MoistureLoss, s.DayOfShelfLifeFail, s.FailureComment, s.Comments, s.Texture,
           s.EatingQuality, s.ActionsTaken, s.Signature, s.ColdStorageTemp, s.AmbientStorageTemp, s.Brix,
           s.Defects, s.TotalLife, s.DaysOnShelfLife, s.StartDate, s.Perfotec, s.DisplayUntilDate_JulianCode,
           s.FailureComment_Control_Data_Code, s.Variety, s.Supplier, s.Field, s.Customer, s.DateOfAction,
           s.WeightLossEndOfBB, s.MoistureLossEndOfBB, s.HarvestDate, s.WeightEndOfBB
    FROM tblSHELF_LIFE_HEADER s
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL OR $3 IS NOT NULL)
      AND ($1 IS NULL OR s.ID = $1) AND ($2 IS NULL OR s.Pallet = $2) AND ($3 IS NULL OR s.ProductionOrder = $3)
$$;
