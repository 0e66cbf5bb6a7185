-- DalviTra.Label_Room_Check_Additional_Rolls: the extra roll and hourly checks of a label room check
-- (tblLabel_Room_Check_Additional_Rolls).
CREATE FUNCTION rppsp_Label_Room_Check_Additional_Rolls_List(HeaderID uuid)
RETURNS TABLE ("ID" uuid, "SortOrder" integer, "HourlyCheck" boolean, "Complete" boolean)
LANGUAGE sql AS $$
    SELECT r.ID, r.SortOrder, r.HourlyCheck, r.Complete
    FROM tblLabel_Room_Check_Additional_Rolls r WHERE r.HeaderID = $1
    ORDER BY r.HourlyCheck, r.SortOrder
$$;

CREATE FUNCTION rppsp_Label_Room_Check_Additional_Rolls_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "SortOrder" integer, "HourlyCheck" boolean,
        "FirstRollNumber" integer, "FirstTimeRollStarted" timestamp, "FirstTimeOfCheck" timestamp,
        "FirstSameAsFirstRoll" boolean, "FirstFullRoll" boolean, "FirstImage" bytea,
        "FirstSignature" bytea, "FirstSignatureComplete" boolean, "LastRollNumber" integer,
        "LastTimeRollStarted" timestamp, "LastTimeOfCheck" timestamp, "LastSameAsFirstRoll" boolean,
        "LastFullRoll" boolean, "LastImage" bytea, "LastSignature" bytea, "Complete" boolean)
LANGUAGE sql AS $$
    SELECT r.ID, r.HeaderID, r.SortOrder, r.HourlyCheck, r.FirstRollNumber, r.FirstTimeRollStarted,
        r.FirstTimeOfCheck, r.FirstSameAsFirstRoll, r.FirstFullRoll, r.FirstImage, r.FirstSignature,
        r.FirstSignatureComplete, r.LastRollNumber, r.LastTimeRollStarted, r.LastTimeOfCheck,
        r.LastSameAsFirstRoll, r.LastFullRoll, r.LastImage, r.LastSignature, r.Complete
    FROM tblLabel_Room_Check_Additional_Rolls r WHERE r.ID = $1
$$;

CREATE FUNCTION rppsp_Label_Room_Check_Additional_Rolls_Insert(HeaderID uuid,
        SortOrder integer DEFAULT NULL, HourlyCheck boolean DEFAULT NULL,
        FirstRollNumber integer DEFAULT NULL, FirstTimeRollStarted timestamp DEFAULT NULL,
        FirstTimeOfCheck timestamp DEFAULT NULL, FirstSameAsFirstRoll boolean DEFAULT NULL,
        FirstFullRoll boolean DEFAULT NULL, FirstImage bytea DEFAULT NULL,
        FirstSignature bytea DEFAULT NULL, FirstSignatureComplete boolean DEFAULT NULL,
        LastRollNumber integer DEFAULT NULL, LastTimeRollStarted timestamp DEFAULT NULL,
        LastTimeOfCheck timestamp DEFAULT NULL, LastSameAsFirstRoll boolean DEFAULT NULL,
        LastFullRoll boolean DEFAULT NULL, LastImage bytea DEFAULT NULL,
        LastSignature bytea DEFAULT NULL, Complete boolean DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLabel_Room_Check_Additional_Rolls (
        HeaderID, SortOrder, HourlyCheck, FirstRollNumber, FirstTimeRollStarted, FirstTimeOfCheck,
        FirstSameAsFirstRoll, FirstFullRoll, FirstImage, FirstSignature, FirstSignatureComplete,
        LastRollNumber, LastTimeRollStarted, LastTimeOfCheck, LastSameAsFirstRoll, LastFullRoll,
        LastImage, LastSignature, Complete)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17, $18, $19)
    RETURNING ID
$$;

-- A picture or signature left out keeps the stored one.
CREATE FUNCTION rppsp_Label_Room_Check_Additional_Rolls_Update(ID uuid,
        SortOrder integer DEFAULT NULL, HourlyCheck boolean DEFAULT NULL,
        FirstRollNumber integer DEFAULT NULL, FirstTimeRollStarted timestamp DEFAULT NULL,
        FirstTimeOfCheck timestamp DEFAULT NULL, FirstSameAsFirstRoll boolean DEFAULT NULL,
        FirstFullRoll boolean DEFAULT NULL, FirstImage bytea DEFAULT NULL,
        FirstSignature bytea DEFAULT NULL, FirstSignatureComplete boolean DEFAULT NULL,
        LastRollNumber integer DEFAULT NULL, LastTimeRollStarted timestamp DEFAULT NULL,
        LastTimeOfCheck timestamp DEFAULT NULL, LastSameAsFirstRoll boolean DEFAULT NULL,
        LastFullRoll boolean DEFAULT NULL, LastImage bytea DEFAULT NULL,
        LastSignature bytea DEFAULT NULL, Complete boolean DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblLabel_Room_Check_Additional_Rolls SET
        SortOrder = $2, HourlyCheck = $3, FirstRollNumber = $4, FirstTimeRollStarted = $5,
        FirstTimeOfCheck = $6, FirstSameAsFirstRoll = $7, FirstFullRoll = $8,
        FirstImage = coalesce($9, tblLabel_Room_Check_Additional_Rolls.FirstImage),
        FirstSignature = coalesce($10, tblLabel_Room_Check_Additional_Rolls.FirstSignature),
        FirstSignatureComplete = $11, LastRollNumber = $12, LastTimeRollStarted = $13,
        LastTimeOfCheck = $14, LastSameAsFirstRoll = $15, LastFullRoll = $16,
        LastImage = coalesce($17, tblLabel_Room_Check_Additional_Rolls.LastImage),
        LastSignature = coalesce($18, tblLabel_Room_Check_Additional_Rolls.LastSignature),
        Complete = $19
    WHERE tblLabel_Room_Check_Additional_Rolls.ID = $1
    RETURNING ID
$$;
