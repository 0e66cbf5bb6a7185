-- Movements of tray and pallet type stock (Logs_TrayPalletStock): what happened, the count of
-- trays or pallets held after it, who entered it and when. Each entry is of a tray type, a pallet
-- type or both.
CREATE TABLE tblLOGS_TRAYPALLETSTOCK (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid REFERENCES tblPALLET_TYPE (ID),
    Tray uuid REFERENCES tblTRAY_TYPE (ID),
    Message text NOT NULL DEFAULT '',
    Message_Additional text NOT NULL DEFAULT '',
    Quantity integer NOT NULL DEFAULT 0,
    EnteredBy uuid NOT NULL,
    EnteredDate timestamp NOT NULL DEFAULT now(),
    CHECK (Pallet IS NOT NULL OR Tray IS NOT NULL)
);
