-- Plugins the program can load, by type (030 offers the CHECKWEIGHER ones for a production line's
-- finished-goods weighing machine).
CREATE TABLE tblPLUGIN (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Code text NOT NULL UNIQUE,
    Name text NOT NULL,
    Type text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true
);
