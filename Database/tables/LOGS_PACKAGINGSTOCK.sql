-- What happened to a packaging batch (Logs_PackagingStock), in its plainest form: the event, the
-- quantity, who and when, and the pallet or production order it went to.
CREATE TABLE tblLOGS_PACKAGINGSTOCK (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    BatchID uuid NOT NULL REFERENCES tblPACKAGING_STOCK (ID),
    Quantity numeric(18, 4) NOT NULL DEFAULT 0,
    EventType uuid NOT NULL,
    Event text NOT NULL DEFAULT '',
    Notes text NOT NULL DEFAULT '',
    Pallet uuid REFERENCES tblPALLET (ID),
    ProductionOrder uuid REFERENCES tblPRODUCTION_ORDER (ID),
    TransactionValue numeric(18, 4),
    Reason text,
    EnteredBy uuid NOT NULL,
    EnteredDate timestamp NOT NULL DEFAULT now()
);
