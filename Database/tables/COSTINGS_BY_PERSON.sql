-- A person's share of a pallet's direct labour for a costing day (048_CostingRun,
-- DalviTra.Costings_By_Person): the labour cost, and the quantity and weight packed. A run deletes
-- its day's rows before it writes them again. In its plainest form.
CREATE TABLE tblCOSTINGS_BY_PERSON (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Person uuid NOT NULL REFERENCES tblPEOPLE (ID),
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    DirectLabour numeric(18, 4) NOT NULL DEFAULT 0,
    CostingsDate date NOT NULL,
    QuantityPacked numeric(18, 4) NOT NULL DEFAULT 0,
    Weight numeric(18, 4) NOT NULL DEFAULT 0
);
