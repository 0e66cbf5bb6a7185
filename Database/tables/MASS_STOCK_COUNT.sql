-- Manual mass stock counts, shaped from DalviTra.Mass_Stock_Count: one counted quantity (trays)
-- of a product, for a customer and depot day, in a cold store (and rack), entered by a user on the
-- count's date. Counts stay open (Commited false) until the count is committed; a recount is
-- marked Recounted. An empty customer is kept as the all-zero Guid, as the data layer sends it.
CREATE TABLE tblMASS_STOCK_COUNT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ColdStore uuid NOT NULL REFERENCES tblCOLDSTORE_HEADER (ID),
    Rack uuid REFERENCES tblRACK (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Quantity integer NOT NULL DEFAULT 0,
    Recounted boolean NOT NULL DEFAULT false,
    DateEntered timestamp NOT NULL DEFAULT now(),
    EnteredBy uuid NOT NULL REFERENCES tblUSERS (ID),
    Customer uuid NOT NULL DEFAULT '00000000-0000-0000-0000-000000000000',
    Commited boolean NOT NULL DEFAULT false,
    Notes text NOT NULL DEFAULT '',
    DepotDay text NOT NULL DEFAULT '',
    DepotDayDate timestamp,
    ForecastQuantityUsed numeric(18, 4) NOT NULL DEFAULT 0
);
