CREATE TABLE tblSETTINGS (
    Setting text PRIMARY KEY,
    Value text NOT NULL DEFAULT ''
);

CREATE TABLE tblTEMPLATES (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Template text NOT NULL UNIQUE,
    Value text NOT NULL DEFAULT '',
    DisplayText text NOT NULL DEFAULT '',
    HTML boolean NOT NULL DEFAULT false,
    Parameters text NOT NULL DEFAULT ''
);
