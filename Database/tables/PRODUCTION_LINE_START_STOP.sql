-- Each start and stop of a production line, and who made it (Production_Line.StartStopLog).
CREATE TABLE tblPRODUCTION_LINE_START_STOP (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ProductionLine uuid NOT NULL REFERENCES tblPRODUCTION_LINE (ID),
    Start boolean NOT NULL,
    LoggedBy uuid NOT NULL,
    DateLogged timestamp NOT NULL DEFAULT now()
);
