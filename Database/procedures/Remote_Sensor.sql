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

-- The sensors a cold store may be given (041): the enabled ones (all when Enabled is false or left
-- out), of one result type when given.
CREATE FUNCTION rppsp_REMOTE_SENSOR_List(Enabled boolean DEFAULT NULL, ResultType text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "DeviceID" text, "DeviceName" text, "Enabled" boolean, "ResultType" text)
LANGUAGE sql AS $$
    SELECT s.ID, s.DeviceID, s.DeviceName, s.Enabled, s.ResultType FROM tblREMOTE_SENSOR s
    WHERE (s.Enabled OR NOT coalesce($1, false)) AND ($2 IS NULL OR s.ResultType = $2)
    ORDER BY s.DeviceName
$$;
