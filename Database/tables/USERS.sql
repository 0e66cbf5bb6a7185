CREATE TABLE tblUSERS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Username text NOT NULL,
    Name text NOT NULL DEFAULT '',
    Enabled boolean NOT NULL DEFAULT true,
    Password text NOT NULL DEFAULT '',
    PasswordSalt text NOT NULL DEFAULT '',
    PasswordVersion integer NOT NULL DEFAULT 2,
    eMailAddress text NOT NULL DEFAULT '',
    Field_User boolean NOT NULL DEFAULT false
);

-- The data layer finds a user by name without regard to case, so no two names may differ only in case.
CREATE UNIQUE INDEX ixUSERS_Username ON tblUSERS (lower(Username));

CREATE TABLE tblROLES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Role text NOT NULL UNIQUE
);

CREATE TABLE tblUSER_ROLES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    "user" uuid NOT NULL REFERENCES tblUSERS (ID),
    Role uuid NOT NULL REFERENCES tblROLES (ID),
    AddedBy uuid,
    Admin boolean NOT NULL DEFAULT false,
    DateAdded timestamp NOT NULL DEFAULT now(),
    UNIQUE ("user", Role)
);

CREATE TABLE tblUSER_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    "user" uuid NOT NULL REFERENCES tblUSERS (ID),
    Machine text,
    Application text,
    Version text,
    LoggedOn timestamp NOT NULL DEFAULT now()
);
