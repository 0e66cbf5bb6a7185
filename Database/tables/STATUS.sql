-- Statuses: the codes the program itself names (e.g. ONSTOCK of type PALLET, RED of type
-- QA_RAG), with the text shown for them; the rows are in seed.sql, no screen enters them. The
-- code names codes and types in any case, so a code is unique within its type whatever the case.
CREATE TABLE tblSTATUS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL,
    Type text NOT NULL,
    Display text NOT NULL,
    SortOrder integer NOT NULL DEFAULT 0
);
CREATE UNIQUE INDEX tblSTATUS_Code_Type ON tblSTATUS (upper(Type), upper(Code));
