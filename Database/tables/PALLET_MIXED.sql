-- Mixed (merged) pallets (027_PalletMerger): a secondary pallet merged onto a primary one, who
-- merged it and when. A pair is merged once (the data layer reports a repeat as "already exists
-- in this mix"). A pallet's save refuses a merged pallet on a production line.
CREATE TABLE tblPALLET_MIXED (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    PrimaryPallet uuid NOT NULL REFERENCES tblPALLET (ID),
    SecondaryPallet uuid NOT NULL REFERENCES tblPALLET (ID),
    AddedBy uuid NOT NULL REFERENCES tblUSERS (ID),
    AddedDate timestamp NOT NULL DEFAULT now(),
    UNIQUE (PrimaryPallet, SecondaryPallet)
);
