-- DalviTra.Despatch_Questions_Answers: the answers recorded for a manifest's despatch questions, and
-- recording one (the manifest audit).
CREATE FUNCTION rppsp_DESPATCH_QUESTIONS_ANSWERS_List_Select(Manifest uuid)
RETURNS TABLE ("ID" uuid, "Question" uuid, "Manifest" uuid, "User" uuid, "Answer" text)
LANGUAGE sql AS $$
    SELECT a.ID, a.Question, a.Manifest, a."User", a.Answer FROM tblDESPATCH_QUESTIONS_ANSWERS a
    WHERE a.Manifest = $1 ORDER BY a.Answered
$$;

CREATE FUNCTION rppsp_DESPATCH_QUESTIONS_ANSWERS_Detail_Insert(Question uuid, Manifest uuid, "user" uuid, Answer text)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_QUESTIONS_ANSWERS (Question, Manifest, "User", Answer) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_DESPATCH_QUESTIONS_ANSWERS_Detail_Update(ID uuid, Question uuid, Manifest uuid, "user" uuid, Answer text)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_QUESTIONS_ANSWERS a SET Question = $2, Manifest = $3, "User" = $4, Answer = $5, Answered = now()
    WHERE a.ID = $1 RETURNING a.ID
$$;
