-- Packaging forecasts (066_Forecasting, frmForecasting_Packaging): per day, the purchase, usage
-- and stock expected of one packaging product, pallet type or tray type (exactly one is set),
-- with a comment. One forecast per item and day.
CREATE TABLE tblFORECAST_PACKAGING (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Packaging uuid REFERENCES tblPRODUCT (ID),
    Pallet uuid REFERENCES tblPALLET_TYPE (ID),
    Tray uuid REFERENCES tblTRAY_TYPE (ID),
    DateOfReceipt timestamp NOT NULL,
    Purchase integer NOT NULL DEFAULT 0,
    Usage integer NOT NULL DEFAULT 0,
    Stock integer NOT NULL DEFAULT 0,
    Comments text NOT NULL DEFAULT '',
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    CHECK (num_nonnulls(Packaging, Pallet, Tray) = 1),
    UNIQUE NULLS NOT DISTINCT (Packaging, Pallet, Tray, DateOfReceipt)
);
