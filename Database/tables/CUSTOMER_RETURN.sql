-- Pallets a customer sent back (Customer_Return.Save): how many trays came back, why, who took
-- them back and when. The pallet itself goes back on stock with that quantity.
CREATE TABLE tblCUSTOMER_RETURN (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    Quantity numeric(18, 4) NOT NULL,
    Reason text NOT NULL DEFAULT '',
    ReturnedBy uuid NOT NULL,
    ReturnedDate timestamp NOT NULL DEFAULT now()
);
