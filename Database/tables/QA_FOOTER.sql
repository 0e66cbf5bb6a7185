-- Footer texts for the QA reports (073_QACheckItemsMaintenance), by the report they serve.
CREATE TABLE tblQA_FOOTER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    QA_Footer_Text text NOT NULL,
    Default_Footer boolean NOT NULL DEFAULT false,
    QAPallet boolean NOT NULL DEFAULT false,
    RawPallet boolean NOT NULL DEFAULT false,
    ShelfLife boolean NOT NULL DEFAULT false,
    LabelChecks boolean NOT NULL DEFAULT false,
    HaulageManifest boolean NOT NULL DEFAULT false,
    PositiveRelease boolean NOT NULL DEFAULT false,
    LastModifiedBy uuid,
    LastModified timestamp NOT NULL DEFAULT now()
);
