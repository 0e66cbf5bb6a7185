-- A person's pay for a day worked, as the labour costing (DalviTra.Labour) works it out from their
-- line allocations, site clockings and indirect tasks: normal and overtime minutes and pay. Each
-- run for a day replaces that day's rows. In its plainest form; 048_CostingRun owns it.
CREATE TABLE tblCOSTINGS_LABOUR_PAY (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Person uuid NOT NULL REFERENCES tblPEOPLE (ID),
    WorkedDate date NOT NULL,
    NormalHours numeric(18, 4) NOT NULL DEFAULT 0,
    NormalPayRate numeric(18, 4) NOT NULL DEFAULT 0,
    OvertimePayRate numeric(18, 4) NOT NULL DEFAULT 0,
    NormalMinutes integer NOT NULL DEFAULT 0,
    OvertimeMinutes integer NOT NULL DEFAULT 0,
    NormalTimePay numeric(18, 4) NOT NULL DEFAULT 0,
    OvertimePay numeric(18, 4) NOT NULL DEFAULT 0,
    GrossPay numeric(18, 4) NOT NULL DEFAULT 0,
    LastUpdatedBy uuid NOT NULL,
    LastUpdated timestamp NOT NULL DEFAULT now()
);
