-- DalviTra.Logs_TrayPalletStock: a new entry of tray or pallet type stock; returns its ID.
CREATE FUNCTION rppsp_Logs_TrayPalletStock_Insert(Message text, Message_Additional text, Quantity integer,
    EnteredBy uuid, Pallet uuid, Tray uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLOGS_TRAYPALLETSTOCK (Message, Message_Additional, Quantity, EnteredBy, Pallet, Tray)
    VALUES (coalesce($1, ''), coalesce($2, ''), $3, $4, $5, $6) RETURNING ID
$$;

-- The movements of one pallet type and/or tray type (a filter left out takes them all) entered
-- between the two times, oldest first, with the names of the types and of the user who entered them
-- (037's audit grid hides the ID columns and the name of the other kind of type).
CREATE FUNCTION rppsp_Logs_TrayPalletStock_List(EncryptionKey text DEFAULT NULL, Pallet uuid DEFAULT NULL,
    Tray uuid DEFAULT NULL, EnteredDateMin timestamp DEFAULT NULL, EnteredDateMax timestamp DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Tray" uuid, "Pallet Name" text, "Tray Name" text, "Message" text,
               "Details" text, "Quantity" integer, "Entered By" text, "EnteredDate" timestamp)
LANGUAGE sql AS $$
    SELECT l.ID, l.Pallet, l.Tray, p.Name, t.Code, l.Message, l.Message_Additional, l.Quantity,
           coalesce(u.Name, ''), l.EnteredDate
    FROM tblLOGS_TRAYPALLETSTOCK l
    LEFT JOIN tblPALLET_TYPE p ON p.ID = l.Pallet
    LEFT JOIN tblTRAY_TYPE t ON t.ID = l.Tray
    LEFT JOIN tblUSERS u ON u.ID = l.EnteredBy
    WHERE ($2 IS NULL OR l.Pallet = $2) AND ($3 IS NULL OR l.Tray = $3)
      AND ($4 IS NULL OR l.EnteredDate >= $4) AND ($5 IS NULL OR l.EnteredDate <= $5)
    ORDER BY l.EnteredDate, l.ID
$$;
