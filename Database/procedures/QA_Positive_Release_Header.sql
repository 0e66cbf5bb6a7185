-- DalviTra.QA_Positive_Release_Header, in its plainest form: the release that covers a pallet, and
-- one release.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_HEADER_FROM_PALLET_Select(PalletID uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    SELECT d.HeaderID FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET d WHERE d.Pallet = $1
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
