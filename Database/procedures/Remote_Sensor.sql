-- DalviTra.External.Remote_Sensor: what the overlay screen (070) calls. A sensor by its ID, or by
-- its device ID when no ID is given.
CREATE FUNCTION rppsp_REMOTE_SENSOR_Detail_Select(ID uuid DEFAULT NULL, DeviceID text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "DeviceID" text, "DeviceName" text, "Enabled" boolean, "ResultType" text,
               "LastError" text, "LastErrorCode" text, "LastErrorDate" timestamp, "LastReadingDate" timestamp,
               "LastValue_Temperature" numeric, "LastValue_Humidity" numeric, "LastValue_Counter" integer)
LANGUAGE sql AS $$
    SELECT s.ID, s.DeviceID, s.DeviceName, s.Enabled, s.ResultType, s.LastError, s.LastErrorCode,
           s.LastErrorDate, s.LastReadingDate, s.LastValue_Temperature, s.LastValue_Humidity, s.LastValue_Counter
    FROM tblREMOTE_SENSOR s WHERE s.ID = $1 OR ($1 IS NULL AND s.DeviceID = $2)
$$;
