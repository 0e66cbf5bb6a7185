-- Positive-release key checks (034_PostiveReleaseKeyChecksMaintenan): the named checks a QA
-- release answers. A name is held once ("This Key Check already exists").
CREATE TABLE tblQA_POSITIVE_RELEASE_KEYCHECKS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    Enabled boolean NOT NULL DEFAULT true
);
