-- Indirect (non-production) labour tasks. 047_IndirectTasks owns them.
CREATE TABLE tblLABOUR_INDIRECT_TASKS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL,
    AccountingCode text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    IncludeInCostings boolean NOT NULL DEFAULT false,
    Export_Labour_ID text NOT NULL DEFAULT '',
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);

-- The data layer finds a task by name or accounting code without regard to case, and refuses a
-- second task with the same name, or the same accounting code where one is given.
CREATE UNIQUE INDEX ixLABOUR_INDIRECT_TASKS_Name ON tblLABOUR_INDIRECT_TASKS (lower(Name));
CREATE UNIQUE INDEX ixLABOUR_INDIRECT_TASKS_AccountingCode ON tblLABOUR_INDIRECT_TASKS (lower(AccountingCode))
    WHERE AccountingCode <> '';
