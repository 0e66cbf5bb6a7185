-- HR job roles (026_JobRoles); a person's JobRole (019) names one. Roles are never deleted, only
-- disabled. The name is unique, so a second role of that name is refused as already existing.
CREATE TABLE tblJOB_ROLES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    Description text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
