-- The answer to each key check on a positive release (036_PositiveRelease). A key check that has
-- been answered can't be deleted ("in use").
CREATE TABLE tblQA_POSITIVE_RELEASE_DETAIL_KEYCHECKS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    HeaderID uuid NOT NULL REFERENCES tblQA_POSITIVE_RELEASE_HEADER (ID) ON DELETE CASCADE,
    KeyCheck uuid NOT NULL REFERENCES tblQA_POSITIVE_RELEASE_KEYCHECKS (ID),
    Result boolean NOT NULL DEFAULT false,
    Comment text NOT NULL DEFAULT ''
);
