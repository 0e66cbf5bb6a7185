-- DalviTra.QA_Positive_Release_Header, in its plainest form: the release that covers a pallet or a
-- despatch line, one release, and a new release.
-- The release of a stock pallet: recorded on the pallet itself or on the despatch line it was put on.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_HEADER_FROM_PALLET_Select(PalletID uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT d.HeaderID FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET d
    WHERE d.StockPallet = $1 OR d.Pallet IN (SELECT dp.ID FROM tblDESPATCH_PALLET dp WHERE dp.Pallet = $1)
    LIMIT 1
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_HEADER_FROM_DESPATCH_Select(DespatchID uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT h.ID FROM tblQA_POSITIVE_RELEASE_HEADER h WHERE h.DespatchLineID = $1 ORDER BY h.EnteredOn DESC LIMIT 1
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_HEADER_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "DespatchLineID" uuid, "EnteredBy" uuid, "EnteredOn" timestamp,
               "ProductTemperature" numeric, "CorrectiveAction" text, "TechnicalDeptInformed" boolean,
               "SiteManagementInformed" boolean, "PassedForRelease" boolean, "PricePoint" text, "VarietyAsText" text,
               "Variety" uuid, "DisplayUntil" timestamp, "BestBefore" timestamp, "Signature" bytea)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, h.DespatchLineID, h.EnteredBy, h.EnteredOn, h.ProductTemperature, h.CorrectiveAction,
           h.TechnicalDeptInformed, h.SiteManagementInformed, h.PassedForRelease, h.PricePoint, h.VarietyAsText,
           h.Variety, h.DisplayUntil, h.BestBefore, h.Signature
    FROM tblQA_POSITIVE_RELEASE_HEADER h WHERE h.ID = $1
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_HEADER_Insert(EnteredBy uuid, ProductTemperature numeric, CorrectiveAction text,
    TechnicalDeptInformed boolean, SiteManagementInformed boolean, PassedForRelease boolean, PricePoint text,
    VarietyAsText text, Variety uuid, BestBefore timestamp, DisplayUntil timestamp, DespatchLineID uuid,
    Signature bytea DEFAULT NULL)
RETURNS TABLE ("NewID" uuid, "Number" integer)
LANGUAGE sql AS $$
    INSERT INTO tblQA_POSITIVE_RELEASE_HEADER (EnteredBy, ProductTemperature, CorrectiveAction, TechnicalDeptInformed,
        SiteManagementInformed, PassedForRelease, PricePoint, VarietyAsText, Variety, BestBefore, DisplayUntil,
        DespatchLineID, Signature)
    VALUES ($1, $2, coalesce($3, ''), $4, $5, $6, coalesce($7, ''), coalesce($8, ''), $9, $10, $11, $12, $13)
    RETURNING ID, Number
$$;

-- A saved release only changes the despatch line it belongs to.
CREATE FUNCTION rppsp_QA_Positive_Release_Header_Update(ID uuid, DespatchLineID uuid)
RETURNS TABLE ("NewID" uuid, "Number" integer)
LANGUAGE sql AS $$
    UPDATE tblQA_POSITIVE_RELEASE_HEADER SET DespatchLineID = $2
    WHERE tblQA_POSITIVE_RELEASE_HEADER.ID = $1 RETURNING ID, Number
$$;

-- The releases of a despatch line.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_HEADER_List(DespatchDetail uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT h.ID FROM tblQA_POSITIVE_RELEASE_HEADER h
    WHERE h.DespatchLineID = $1 ORDER BY h.Number
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_HEADER_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_POSITIVE_RELEASE_HEADER WHERE tblQA_POSITIVE_RELEASE_HEADER.ID = $1
$$;
