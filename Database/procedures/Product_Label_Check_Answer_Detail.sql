-- DalviTra.Product_Label_Check_Answer_Detail: the answers under one answer header.
CREATE FUNCTION rppsp_Product_Label_Check_Answer_Detail_List(AnswerHeader uuid)
RETURNS TABLE ("ID" uuid, "AnswerHeader" uuid, "Question" uuid, "QuestionText" text, "Answer" text)
LANGUAGE sql AS $$
    SELECT a.ID, a.AnswerHeader, a.Question, q.Question, a.Answer
    FROM tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL a JOIN tblPRODUCT_LABEL_CHECK_QUESTION q ON q.ID = a.Question
    WHERE a.AnswerHeader = $1 ORDER BY q.Question
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Answer_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "AnswerHeader" uuid, "Question" uuid, "Answer" text)
LANGUAGE sql AS $$
    SELECT a.ID, a.AnswerHeader, a.Question, a.Answer FROM tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL a WHERE a.ID = $1
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Answer_Detail_Insert(AnswerHeader uuid, Question uuid, Answer text)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    INSERT INTO tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL (AnswerHeader, Question, Answer) VALUES ($1, $2, coalesce($3, '')) RETURNING ID
$$;

CREATE FUNCTION rppsp_Product_Label_Check_Answer_Detail_Update(ID uuid, Answer text)
RETURNS TABLE ("ID" uuid) LANGUAGE sql AS $$
    UPDATE tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL SET Answer = coalesce($2, '') WHERE tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL.ID = $1 RETURNING ID
$$;
