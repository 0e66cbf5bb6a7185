-- DalviTra.Pallet_Time_Machine: whether a pallet's receipt time has been changed (by pallet ID or
-- number), and the change itself: the pallet's booked-in date moves to the new time and the change
-- is held once per pallet (a second one is refused as a duplicate).
CREATE FUNCTION rppsp_PALLET_TIME_MACHINE_Detail_Select(Pallet uuid)
RETURNS TABLE ("Pallet" uuid, "PalletNumber" integer, "EnteredDate" timestamp)
LANGUAGE sql AS $$
    SELECT t.Pallet, t.PalletNumber, t.EnteredDate FROM tblPALLET_TIME_MACHINE t WHERE t.Pallet = $1
$$;

CREATE FUNCTION rppsp_PALLET_TIME_MACHINE_Detail_Select2(PalletNumber integer)
RETURNS TABLE ("Pallet" uuid, "PalletNumber" integer, "TimeMachined" boolean)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, EXISTS (SELECT 1 FROM tblPALLET_TIME_MACHINE t WHERE t.Pallet = p.ID)
    FROM tblPALLET p WHERE p.Number = $1
$$;

CREATE FUNCTION rppsp_PALLET_TIME_MACHINE_Detail_Update(Pallet uuid, BookInDate timestamp)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPALLET_TIME_MACHINE (Pallet, PalletNumber, OriginalBookedInDate, BookedInDate)
    SELECT p.ID, p.Number, p.BookedInDate, $2 FROM tblPALLET p WHERE p.ID = $1;
    UPDATE tblPALLET p SET BookedInDate = $2, LastModifiedDate = now() WHERE p.ID = $1;
    SELECT t.ID FROM tblPALLET_TIME_MACHINE t WHERE t.Pallet = $1
$$;
