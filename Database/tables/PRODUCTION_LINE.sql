-- Production lines (030_ProductionLineMaintenance), in their plainest form for the pallets that
-- sit on a line: its number, name and the settings Production_Line.LoadDetails reads.
CREATE TABLE tblPRODUCTION_LINE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Number integer NOT NULL UNIQUE,
    Name text NOT NULL,
    Enabled boolean NOT NULL DEFAULT true,
    Grading boolean NOT NULL DEFAULT false,
    CounterTarget integer NOT NULL DEFAULT 0,
    Started boolean NOT NULL DEFAULT false,
    LastBatchDate timestamp,
    QAStartUpCheck uuid,
    QAFinishCheck uuid,
    WeighingMachine_Finished text,
    WeighingMachine_FinishedType uuid,
    LabelPrinterAddress text,
    Sensor uuid,
    Counter uuid
);
