-- A supervisor's override of a despatch whose pallets lack a passed positive release
-- (QA_Positive_Release_Override_Log): the despatch line, who and when, and notes. The despatch
-- line carries no foreign key here, as a release's does not.
CREATE TABLE tblQA_POSITIVE_RELEASE_OVERRIDE_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    DespatchDetailID uuid NOT NULL,
    EnteredBy uuid NOT NULL,
    EnteredOn timestamp NOT NULL DEFAULT now(),
    Notes text NOT NULL DEFAULT ''
);
