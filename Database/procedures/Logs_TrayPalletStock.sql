-- DalviTra.Logs_TrayPalletStock: a new entry of tray or pallet type stock; returns its ID.
CREATE FUNCTION rppsp_Logs_TrayPalletStock_Insert(Message text, Message_Additional text, Quantity integer,
    EnteredBy uuid, Pallet uuid, Tray uuid)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLOGS_TRAYPALLETSTOCK (Message, Message_Additional, Quantity, EnteredBy, Pallet, Tray)
    VALUES (coalesce($1, ''), coalesce($2, ''), $3, $4, $5, $6) RETURNING ID
$$;
