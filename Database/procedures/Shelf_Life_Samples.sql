-- DalviTra.Shelf_Life_Samples: the start and end sample weights of a shelf life check.
CREATE FUNCTION rppsp_SHELF_LIFE_SAMPLES_Select(ID uuid DEFAULT NULL, SampleNumber integer DEFAULT NULL,
    HeaderID uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "ShelfLifeHeader" uuid, "WeightType" uuid, "SampleNumber" integer, "Weight" numeric)
LANGUAGE sql AS $$
    SELECT s.ID, s.ShelfLifeHeader, s.WeightType, s.SampleNumber, s.Weight
    FROM tblSHELF_LIFE_SAMPLES s
    WHERE ($1 IS NOT NULL OR $3 IS NOT NULL) AND ($1 IS NULL OR s.ID = $1)
      AND ($2 IS NULL OR s.SampleNumber = $2) AND ($3 IS NULL OR s.ShelfLifeHeader = $3)
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_SAMPLES_Insert(ShelfLifeHeader uuid, WeightType uuid, SampleNumber integer,
    Weight numeric)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblSHELF_LIFE_SAMPLES (ShelfLifeHeader, WeightType, SampleNumber, Weight)
    VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_SAMPLES_Update(ID uuid, ShelfLifeHeader uuid, WeightType uuid,
    SampleNumber integer, Weight numeric)
RETURNS void
LANGUAGE sql AS $$
    UPDATE tblSHELF_LIFE_SAMPLES SET ShelfLifeHeader = $2, WeightType = $3, SampleNumber = $4, Weight = $5
    WHERE ID = $1
$$;

-- The samples of one weight type of a check (none for an unsaved check).
CREATE FUNCTION rppsp_SHELF_LIFE_SAMPLES_List(WeightType uuid, HeaderID uuid)
RETURNS TABLE ("ID" uuid, "ShelfLifeHeader" uuid, "WeightType" uuid, "SampleNumber" integer, "Weight" numeric)
LANGUAGE sql AS $$
    SELECT s.ID, s.ShelfLifeHeader, s.WeightType, s.SampleNumber, s.Weight
    FROM tblSHELF_LIFE_SAMPLES s
    WHERE s.WeightType = $1 AND s.ShelfLifeHeader = $2
    ORDER BY s.SampleNumber
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_SAMPLES_Delete(ID uuid)
RETURNS void
LANGUAGE sql AS $$
    DELETE FROM tblSHELF_LIFE_SAMPLES WHERE ID = $1
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_SAMPLES_Avg_Weight(HeaderID uuid, WeightType uuid)
RETURNS TABLE ("Average" numeric)
LANGUAGE sql AS $$
    SELECT avg(Weight) FROM tblSHELF_LIFE_SAMPLES WHERE ShelfLifeHeader = $1 AND WeightType = $2
$$;

CREATE FUNCTION rppsp_SHELF_LIFE_SAMPLES_Sum_Weight(HeaderID uuid, WeightType uuid)
RETURNS TABLE ("Total" numeric)
LANGUAGE sql AS $$
    SELECT sum(Weight) FROM tblSHELF_LIFE_SAMPLES WHERE ShelfLifeHeader = $1 AND WeightType = $2
$$;
