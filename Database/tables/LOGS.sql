CREATE TABLE tblLOGS_EXCEPTIONS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    "user" uuid,
    Message text,
    Application text,
    StackTrace text,
    Logged timestamp NOT NULL DEFAULT now()
);
