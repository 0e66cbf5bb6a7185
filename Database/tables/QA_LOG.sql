-- The QA log (DalviTra.QA_Log), in its plainest form: what was done (task, notes), by whom and
-- when, for a consignment line when there is one. Entries are only added.
CREATE TABLE tblQA_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ConsignmentDetailID uuid,
    Task text NOT NULL DEFAULT '',
    Notes text NOT NULL DEFAULT '',
    EnteredBy uuid NOT NULL,
    EnteredDate timestamp NOT NULL DEFAULT now()
);
