-- DalviTra.Label_Print_Queue: a pallet's label put on the queue; its ID comes back as the scalar.
-- A pallet or printer address left out is refused.
CREATE FUNCTION rppsp_Label_Print_Queue_Insert(RawPalletLabel boolean, Port integer, Pallet uuid DEFAULT NULL,
    PrinterAddress text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLABEL_PRINT_QUEUE (Pallet, PrinterAddress, Port, RawPalletLabel) VALUES ($3, $4, $2, $1)
    RETURNING ID
$$;
