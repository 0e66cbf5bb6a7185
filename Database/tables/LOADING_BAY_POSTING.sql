-- A day's loading instructions for a bay (032_LoadingDisplay): up to four customers, each with a
-- depot and an instruction text. Postings are only ever added: the newest posting of a bay for a
-- day is the one in force (one with no customer clears the bay), the older ones are its audit.
CREATE TABLE tblLOADING_BAY_POSTING (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Bay uuid NOT NULL REFERENCES tblLOADING_BAY (ID),
    DateOfInstruction timestamp NOT NULL,
    DepotDeliveryDate timestamp,
    Customer1 uuid REFERENCES tblCUSTOMER (ID),
    Customer2 uuid REFERENCES tblCUSTOMER (ID),
    Customer3 uuid REFERENCES tblCUSTOMER (ID),
    Customer4 uuid REFERENCES tblCUSTOMER (ID),
    Depot1 uuid REFERENCES tblCUSTOMER_DEPOT (ID),
    Depot2 uuid REFERENCES tblCUSTOMER_DEPOT (ID),
    Depot3 uuid REFERENCES tblCUSTOMER_DEPOT (ID),
    Depot4 uuid REFERENCES tblCUSTOMER_DEPOT (ID),
    Instructions1 text,
    Instructions2 text,
    Instructions3 text,
    Instructions4 text,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT clock_timestamp()
);
