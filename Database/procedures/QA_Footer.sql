CREATE FUNCTION rppsp_QA_FOOTER_List_Select()
RETURNS TABLE ("ID" uuid, "Footer" text, "Default" boolean, "QA Pallet" boolean, "Raw Pallet" boolean, "Shelf Life" boolean,
               "Label Checks" boolean, "Haulage Manifest" boolean, "Positive Release" boolean, "Last Modified" timestamp)
LANGUAGE sql AS $$
    SELECT f.ID, f.QA_Footer_Text, f.Default_Footer, f.QAPallet, f.RawPallet, f.ShelfLife, f.LabelChecks,
        f.HaulageManifest, f.PositiveRelease, f.LastModified
    FROM tblQA_FOOTER f ORDER BY f.LastModified DESC
$$;

CREATE FUNCTION rppsp_QA_FOOTER_Details_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "QA_Footer_Text" text, "LastModified" timestamp, "Default_Footer" boolean, "LastModifiedBy" uuid,
               "QAPallet" boolean, "RawPallet" boolean, "ShelfLife" boolean, "LabelChecks" boolean,
               "HaulageManifest" boolean, "PositiveRelease" boolean)
LANGUAGE sql AS $$
    SELECT f.ID, f.QA_Footer_Text, f.LastModified, f.Default_Footer, f.LastModifiedBy, f.QAPallet, f.RawPallet,
        f.ShelfLife, f.LabelChecks, f.HaulageManifest, f.PositiveRelease
    FROM tblQA_FOOTER f WHERE f.ID = $1
$$;

CREATE FUNCTION rppsp_QA_FOOTER_Detail_Insert(QA_Footer_Text text, LastModifiedBy uuid, Default_Footer boolean,
    QAPallet boolean, RawPallet boolean, ShelfLife boolean, HaulageManifest boolean, LabelChecks boolean, PositiveRelease boolean)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblQA_FOOTER (QA_Footer_Text, LastModifiedBy, Default_Footer, QAPallet, RawPallet, ShelfLife,
        HaulageManifest, LabelChecks, PositiveRelease)
    VALUES (coalesce($1, ''), $2, $3, $4, $5, $6, $7, $8, $9) RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_FOOTER_Detail_Update(ID uuid, QA_Footer_Text text, LastModifiedBy uuid, Default_Footer boolean,
    QAPallet boolean, RawPallet boolean, ShelfLife boolean, HaulageManifest boolean, LabelChecks boolean, PositiveRelease boolean)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblQA_FOOTER SET QA_Footer_Text = coalesce($2, ''), LastModifiedBy = $3, Default_Footer = $4, QAPallet = $5,
        RawPallet = $6, ShelfLife = $7, HaulageManifest = $8, LabelChecks = $9, PositiveRelease = $10, LastModified = now()
    WHERE tblQA_FOOTER.ID = $1 RETURNING ID
$$;

CREATE FUNCTION rppsp_QA_FOOTER_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_FOOTER WHERE tblQA_FOOTER.ID = $1
$$;
