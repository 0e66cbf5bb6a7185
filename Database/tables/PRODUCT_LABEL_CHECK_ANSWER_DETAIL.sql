-- The answer to one question under one answer header of a product label check.
CREATE TABLE tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    AnswerHeader uuid NOT NULL REFERENCES tblPRODUCT_LABEL_CHECK_ANSWER_HEADER (ID),
    Question uuid NOT NULL REFERENCES tblPRODUCT_LABEL_CHECK_QUESTION (ID),
    Answer text NOT NULL DEFAULT '',
    UNIQUE (AnswerHeader, Question)
);
