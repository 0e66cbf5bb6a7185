-- Indirect (non-production) labour tasks, in their plainest form. 047_IndirectTasks owns them.
CREATE TABLE tblLABOUR_INDIRECT_TASKS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    AccountingCode text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    IncludeInCostings boolean NOT NULL DEFAULT false,
    Export_Labour_ID text NOT NULL DEFAULT '',
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
