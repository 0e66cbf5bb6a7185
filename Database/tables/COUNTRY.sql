-- Countries: a fixed list (ISO 3166-1, rows in seed.sql) that the screens only enable or disable.
CREATE TABLE tblCOUNTRY (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Country text NOT NULL UNIQUE,
    ISO2 text NOT NULL UNIQUE,
    ISO3 text NOT NULL UNIQUE,
    Enabled boolean NOT NULL DEFAULT true
);
