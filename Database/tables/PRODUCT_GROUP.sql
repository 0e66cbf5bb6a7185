-- Product groups: produce (raw material) or packaging, with the common denominator that stock
-- totals are converted by, the expected yield and optional custom temperature limits.
-- SystemValue groups are defined by the system and can't be deleted from the screen.
CREATE TABLE tblPRODUCT_GROUP (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    GroupCode text NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    Produce boolean NOT NULL DEFAULT true,
    RawMaterial boolean NOT NULL DEFAULT true,
    Packaging boolean NOT NULL DEFAULT false,
    SystemValue boolean NOT NULL DEFAULT false,
    CommonDenominator numeric(18, 4),
    CommonDenominatorUnit uuid REFERENCES tblPRODUCT_UOM (ID),
    Yield numeric(18, 4) NOT NULL DEFAULT 1,
    Export_Labour_ID text NOT NULL DEFAULT '',
    ExternalAccountingCode text NOT NULL DEFAULT '',
    Temperature_Max numeric(18, 2),
    Temperature_Min numeric(18, 2)
);
