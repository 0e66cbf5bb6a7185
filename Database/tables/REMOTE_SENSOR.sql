-- Remote (cloud) sensors and their last readings, in their plainest form: the overlay screen
-- (070) shows the last count of its line's counter sensor.
CREATE TABLE tblREMOTE_SENSOR (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    DeviceID text NOT NULL UNIQUE,
    DeviceName text NOT NULL DEFAULT '',
    DeviceType uuid,
    Enabled boolean NOT NULL DEFAULT true,
    ResultType text,
    LastError text,
    LastErrorCode text,
    LastErrorDate timestamp,
    LastReadingDate timestamp,
    LastValue_Temperature numeric(18, 4),
    LastValue_Humidity numeric(18, 4),
    LastValue_Counter integer
);
