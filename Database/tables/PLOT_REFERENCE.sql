-- Plot references: the harvest windows of a plot. A reference is held once per plot ("already
-- exists"); a plot with references can't be deleted.
CREATE TABLE tblPLOT_REFERENCE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    PlotID uuid NOT NULL REFERENCES tblPLOT (ID),
    Reference text NOT NULL,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    EarliestHarvestDate date NOT NULL,
    LatestHarvestDate date NOT NULL,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (PlotID, Reference)
);
