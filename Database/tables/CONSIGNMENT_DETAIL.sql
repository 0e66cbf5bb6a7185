-- Consignment lines (068_Consignments): a product and quantity (trays, or kilos for bins) expected
-- on a consignment, with its price, VAT and values, trays per pallet, containers, the field, plot
-- and plot reference it is harvested from (own supply), variety, origin, a preferred customer and
-- depot day, and its status; the pallets received carry the line (tblPALLET.ConsignmentLine).
-- Only header, product and quantity are required.
CREATE TABLE tblCONSIGNMENT_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    HeaderID uuid NOT NULL REFERENCES tblCONSIGNMENT_HEADER (ID) ON DELETE CASCADE,
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    Status uuid REFERENCES tblSTATUS (ID),
    ProductGroup uuid REFERENCES tblPRODUCT_GROUP (ID),
    UnitPrice numeric(18, 4) NOT NULL DEFAULT 0,
    TraysPerPallet integer NOT NULL DEFAULT 0,
    Vat numeric(18, 4) NOT NULL DEFAULT 0,
    LineValue numeric(18, 4) NOT NULL DEFAULT 0,
    TotalValue numeric(18, 4) NOT NULL DEFAULT 0,
    Despatchable boolean NOT NULL DEFAULT false,
    Comments text NOT NULL DEFAULT '',
    DepotDate timestamp,
    MinimumDepotDate timestamp,
    MaximumDepotDate timestamp,
    Field uuid REFERENCES tblFIELD (ID),
    Plot uuid REFERENCES tblPLOT (ID),
    PlotReference uuid REFERENCES tblPLOT_REFERENCE (ID),
    PreferredCustomer uuid REFERENCES tblCUSTOMER (ID),
    Customer uuid REFERENCES tblCUSTOMER (ID),
    Variety uuid REFERENCES tblVARIETY (ID),
    Country uuid REFERENCES tblCOUNTRY (ID),
    Region uuid REFERENCES tblREGION (ID),
    TrayType uuid REFERENCES tblTRAY_TYPE (ID),
    PalletType uuid REFERENCES tblPALLET_TYPE (ID),
    CreatedBy uuid,
    CreatedDate timestamp NOT NULL DEFAULT now(),
    LastModifiedBy uuid,
    LastModifiedDate timestamp NOT NULL DEFAULT now()
);
