-- Receipt times changed with the pallet time machine (Pallet_Time_Machine): a pallet's receipt
-- time is changed once only, so a pallet appears here at most once.
CREATE TABLE tblPALLET_TIME_MACHINE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid NOT NULL UNIQUE REFERENCES tblPALLET (ID),
    PalletNumber integer NOT NULL,
    OriginalBookedInDate timestamp,
    BookedInDate timestamp NOT NULL,
    EnteredDate timestamp NOT NULL DEFAULT now()
);
