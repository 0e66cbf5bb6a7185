-- The questions asked about a haulier manifest at despatch (051_Despatch's Despatch Questions set-up),
-- and the answers given to them for each manifest.
CREATE TABLE tblDESPATCH_QUESTIONS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    DisplayName text NOT NULL,
    QuestionText text NOT NULL DEFAULT '',
    DataType text NOT NULL DEFAULT 'Numeric',
    DecimalPlaces integer NOT NULL DEFAULT 0,
    Enabled boolean NOT NULL DEFAULT true,
    BeforePalletLoad boolean NOT NULL DEFAULT false
);

CREATE TABLE tblDESPATCH_QUESTIONS_ANSWERS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Question uuid NOT NULL REFERENCES tblDESPATCH_QUESTIONS (ID),
    Manifest uuid NOT NULL REFERENCES tblHAULIER_MANIFEST (ID) ON DELETE CASCADE,
    "User" uuid NOT NULL,
    Answer text,
    Answered timestamp NOT NULL DEFAULT now()
);
