-- Enabled true lists a plot's enabled references only; false lists them all.
CREATE FUNCTION rppsp_PLOT_REFERENCE_List_Select(Enabled boolean, PlotID uuid)
RETURNS TABLE ("ID" uuid, "Reference" text, "Name" text, "Earliest Harvest Date" date, "Latest Harvest Date" date,
               "Enabled" boolean)
LANGUAGE sql AS $$
    SELECT r.ID, r.Reference, r.Name, r.EarliestHarvestDate, r.LatestHarvestDate, r.Enabled
    FROM tblPLOT_REFERENCE r
    WHERE r.PlotID = $2 AND (r.Enabled OR NOT $1)
    ORDER BY r.Reference
$$;

CREATE FUNCTION rppsp_PLOT_REFERENCE_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Name" text, "Enabled" boolean, "Reference" text, "PlotID" uuid,
               "EarliestHarvestDate" date, "LatestHarvestDate" date)
LANGUAGE sql AS $$
    SELECT r.ID, r.Name, r.Enabled, r.Reference, r.PlotID, r.EarliestHarvestDate, r.LatestHarvestDate
    FROM tblPLOT_REFERENCE r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_PLOT_REFERENCE_Detail_Insert(Reference text, Name text, Enabled boolean, PlotID uuid,
        LastModifiedBy uuid, EarliestHarvestDate date, LatestHarvestDate date)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPLOT_REFERENCE (Reference, Name, Enabled, PlotID, LastModifiedBy, EarliestHarvestDate, LatestHarvestDate)
    VALUES ($1, $2, $3, $4, $5, $6, $7) RETURNING ID
$$;

CREATE FUNCTION rppsp_PLOT_REFERENCE_Detail_Update(ID uuid, Reference text, Name text, Enabled boolean, PlotID uuid,
        LastModifiedBy uuid, EarliestHarvestDate date, LatestHarvestDate date)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblPLOT_REFERENCE SET Reference = $2, Name = $3, Enabled = $4, PlotID = $5, LastModifiedBy = $6,
        EarliestHarvestDate = $7, LatestHarvestDate = $8, LastModified = now()
    WHERE tblPLOT_REFERENCE.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_PLOT_REFERENCE_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPLOT_REFERENCE WHERE tblPLOT_REFERENCE.ID = $1
$$;
