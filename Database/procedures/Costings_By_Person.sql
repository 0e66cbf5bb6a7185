-- DalviTra.Costings_By_Person, in its plainest form: what a costing run (048_CostingRun) deletes
-- and writes for a day. 048_CostingRun owns this file.

-- One row by its ID, or every row of a costing day.
CREATE FUNCTION rppsp_Costings_By_Person_Delete(ID uuid DEFAULT NULL, CostingsDate timestamp DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblCOSTINGS_BY_PERSON c WHERE c.ID = $1 OR c.CostingsDate = CAST($2 AS date)
$$;

CREATE FUNCTION rppsp_Costings_By_Person_Insert(Person uuid, DirectLabour numeric, Pallet uuid, CostingsDate timestamp,
    QuantityPacked numeric, Weight numeric)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO tblCOSTINGS_BY_PERSON (Person, DirectLabour, Pallet, CostingsDate, QuantityPacked, Weight)
    VALUES ($1, $2, $3, CAST($4 AS date), $5, $6)
$$;
