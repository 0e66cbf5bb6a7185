-- What happened to a despatch after it was completed (051_Despatch: the reason given when it is
-- undespatched), by whom and when.
CREATE TABLE tblDESPATCH_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Despatch uuid NOT NULL REFERENCES tblDESPATCH_HEADER (ID) ON DELETE CASCADE,
    Message text NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LogDate timestamp NOT NULL DEFAULT now()
);
