CREATE TABLE tblLICENSE_LOCAL (
    License uuid PRIMARY KEY,
    ApplicationID uuid NOT NULL,
    CustomerID uuid NOT NULL,
    Start timestamp NOT NULL,
    Validator text NOT NULL DEFAULT '',
    Expiry timestamp,
    SupportExpiry timestamp,
    Active boolean NOT NULL DEFAULT false
);

CREATE TABLE tblLICENSE_MODULES (
    License uuid NOT NULL REFERENCES tblLICENSE_LOCAL (License),
    ModuleID uuid NOT NULL,
    Name text NOT NULL DEFAULT '',
    PRIMARY KEY (License, ModuleID)
);
