-- DalviTra.Despatch_Questions: the questions asked about a manifest at despatch (enabled ones only,
-- or all; those asked before or after the pallets are loaded when told), one by ID, and saving one.
CREATE FUNCTION rppsp_DESPATCH_QUESTIONS_List_Select(Enabled boolean, BeforePalletLoad boolean DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "DisplayName" text, "Question" text, "Data Type" text, "DecimalPlaces" integer,
               "Enabled" boolean, "Before Pallet Load" boolean)
LANGUAGE sql AS $$
    SELECT q.ID, q.DisplayName, q.QuestionText, q.DataType, q.DecimalPlaces, q.Enabled, q.BeforePalletLoad
    FROM tblDESPATCH_QUESTIONS q
    WHERE (q.Enabled OR NOT $1) AND ($2 IS NULL OR q.BeforePalletLoad = $2)
    ORDER BY q.DisplayName
$$;

CREATE FUNCTION rppsp_DESPATCH_QUESTIONS_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "DisplayName" text, "QuestionText" text, "DataType" text, "DecimalPlaces" integer,
               "Enabled" boolean, "BeforePalletLoad" boolean)
LANGUAGE sql AS $$
    SELECT q.ID, q.DisplayName, q.QuestionText, q.DataType, q.DecimalPlaces, q.Enabled, q.BeforePalletLoad
    FROM tblDESPATCH_QUESTIONS q WHERE q.ID = $1
$$;

CREATE FUNCTION rppsp_DESPATCH_QUESTIONS_Detail_Insert(DisplayName text, QuestionText text, DataType text,
    DecimalPlaces integer, Enabled boolean, BeforePalletLoad boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_QUESTIONS (DisplayName, QuestionText, DataType, DecimalPlaces, Enabled, BeforePalletLoad)
    VALUES ($1, $2, $3, $4, $5, $6) RETURNING ID
$$;

CREATE FUNCTION rppsp_DESPATCH_QUESTIONS_Detail_Update(ID uuid, DisplayName text, QuestionText text, DataType text,
    DecimalPlaces integer, Enabled boolean, BeforePalletLoad boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_QUESTIONS q SET DisplayName = $2, QuestionText = $3, DataType = $4, DecimalPlaces = $5,
        Enabled = $6, BeforePalletLoad = $7
    WHERE q.ID = $1 RETURNING q.ID
$$;
