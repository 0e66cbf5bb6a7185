-- DalviTra.Labour, in its plainest form: the pay a labour costing run writes for a day, and the
-- minutes already paid in a period (for the hours before overtime in a week). 048_CostingRun owns
-- this file.

CREATE FUNCTION rppsp_COSTINGS_LABOUR_WorkedMinutes(Person uuid, DateFrom timestamp, DateTo timestamp)
RETURNS TABLE ("Minutes" integer) LANGUAGE sql AS $$
    SELECT coalesce(sum(w.NormalMinutes + w.OvertimeMinutes), 0)::integer FROM tblCOSTINGS_LABOUR_PAY w
    WHERE w.Person = $1 AND w.WorkedDate BETWEEN CAST($2 AS date) AND CAST($3 AS date)
$$;

-- The day's pay of every person goes before a run writes it again.
CREATE FUNCTION rppsp_COSTINGS_Labour_Pay_Delete(WorkedDate timestamp)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCOSTINGS_LABOUR_PAY WHERE tblCOSTINGS_LABOUR_PAY.WorkedDate = CAST($1 AS date)
$$;

CREATE FUNCTION rppsp_COSTINGS_Labour_Pay_Insert(Person uuid, WorkedDate timestamp, NormalHours numeric,
    NormalPayRate numeric, OvertimePayRate numeric, NormalMinutes integer, OvertimeMinutes integer,
    NormalTimePay numeric, OvertimePay numeric, GrossPay numeric, LastUpdatedBy uuid)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblCOSTINGS_LABOUR_PAY (Person, WorkedDate, NormalHours, NormalPayRate, OvertimePayRate, NormalMinutes,
        OvertimeMinutes, NormalTimePay, OvertimePay, GrossPay, LastUpdatedBy)
    VALUES ($1, CAST($2 AS date), $3, $4, $5, $6, $7, $8, $9, $10, $11)
$$;
