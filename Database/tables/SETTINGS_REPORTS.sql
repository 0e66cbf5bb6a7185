-- Report settings (footer text, company logo, ...) that the printed reports take as parameters,
-- by report name ("ALL" for every report) and setting name.
CREATE TABLE tblSETTINGS_REPORTS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Report text NOT NULL,
    Setting text NOT NULL,
    Value text NOT NULL DEFAULT '',
    HasBinary boolean NOT NULL DEFAULT false,
    "Binary" bytea,
    ModifiedBy uuid,
    ModifiedDate timestamp NOT NULL DEFAULT now(),
    UNIQUE (Report, Setting)
);
