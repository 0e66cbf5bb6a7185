-- Pallet labels waiting for the label printing service (Label_Print_Queue, with the setting
-- General_UseLabelPrintingService): the pallet, the printer's address and port, and whether it
-- takes the raw-material (intake) label.
CREATE TABLE tblLABEL_PRINT_QUEUE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID) ON DELETE CASCADE,
    PrinterAddress text NOT NULL,
    Port integer NOT NULL,
    RawPalletLabel boolean NOT NULL,
    Queued timestamp NOT NULL DEFAULT now()
);
