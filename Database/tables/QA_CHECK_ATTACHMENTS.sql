-- The photo attached to a QA check (053 packaging checks, 067 product checks), in its plainest
-- form: stored compressed, one per check.
CREATE TABLE tblQA_CHECK_ATTACHMENTS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    PackagingCheck uuid,
    ProductCheck uuid,
    Attachment bytea NOT NULL,
    AddedDate timestamp NOT NULL DEFAULT now()
);
