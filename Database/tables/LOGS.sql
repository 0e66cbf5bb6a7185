CREATE TABLE tblLOGS_EXCEPTIONS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    "user" uuid,
    Message text,
    Application text,
    StackTrace text,
    Logged timestamp NOT NULL DEFAULT now()
);

-- A message logged by a job (Log.Generic), such as the text of an imported sales order file.
CREATE TABLE tblLOGS_GENERIC (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    LoggedBy uuid,
    Application text,
    ShortMessage text,
    Message text,
    Logged timestamp NOT NULL DEFAULT now()
);
